Imports RFLPpicker
Imports Xunit

' Each test drives a shown Form1 through its own controls, as a user would.
Public Class FormJobsTests
    ''' <summary>
    ''' Marker that splits a result into the variant section and the other-cuts section. It must
    ''' match the form's heading character for character, because IndexOf returns -1 on a miss and
    ''' both VariantPart and OtherPart then throw from Substring.
    ''' </summary>
    Private Const AlsoCut As String = "Sites that are also cut by the enzymnes listed above"

    ''' <summary>
    ''' Each call overwrites the sequence box, so results from an earlier submit on the same form
    ''' never carry into the returned text.
    ''' </summary>
    Private Shared Function Submit(ByVal form As Form1, ByVal sequence As String) As String
        form.txtSeq.Text = sequence
        form.btnSubmit.PerformClick()
        Return form.txtresult.Text
    End Function

    ' A site line as test draws it: the site at its column, padded to the sequence, then the names.
    Private Shared Function SiteLine(ByVal column As Integer, ByVal site As String, ByVal length As Integer, ByVal names As String) As String
        ' For example, SiteLine(20, "RAATTY", 43, ...) gives 20 spaces and 6 letters, then 17 more
        ' spaces to reach 43, then a tab, the names and CRLF. PadRight never truncates, so a site
        ' running past the length stays whole.
        Return (Space(column) & site).PadRight(length) & vbTab & names & vbCrLf
    End Function

    ''' <summary>
    ''' Text before the marker, from the start of the result. Only the variant section's site lines
    ''' are searched here.
    ''' </summary>
    Private Shared Function VariantPart(ByVal result As String) As String
        Return result.Substring(0, result.IndexOf(AlsoCut))
    End Function

    ''' <summary>
    ''' Text from the marker onward, including the heading itself.
    ''' </summary>
    Private Shared Function OtherPart(ByVal result As String) As String
        Return result.Substring(result.IndexOf(AlsoCut))
    End Function

    ''' <summary>
    ''' Showing the form before the job makes child controls report Visible as True. Using disposes
    ''' the form even when an assertion inside the job throws.
    ''' </summary>
    Private Shared Sub WithForm(ByVal job As Action(Of Form1))
        Using form As New Form1
            form.Show()
            job(form)
        End Using
    End Sub

    <Fact>
    Public Sub StartOpensTheMainWindow()
        WithForm(Sub(form)
                     Assert.Equal("RFLP picker (from www.sequence-tools.example)", form.Text)
                     Assert.Equal("Help", form.Menu.MenuItems(0).Text)
                     Assert.NotNull(form.Icon)
                     Assert.True(form.txtSeq.Visible And form.txtresult.Visible And form.btnSubmit.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SubmitListsTheSitesOverTheVariant()
        WithForm(Sub(form)
                     form.btnTestdata1.PerformClick()
                     form.btnSubmit.PerformClick()
                     Dim result As String = form.txtresult.Text
                     Assert.False(form.txtresult.WordWrap)
                     Assert.StartsWith("Enzymes that cut at the variant site" & vbCrLf, result)
                     ' The test sequence comes back upper-cased and 43 letters long, with Y at
                     ' index 23. Sites at columns 20 and 21 cover that index, and each is drawn on
                     ' its own line above the sequence.
                     Assert.Contains(SiteLine(20, "RAATTY", 43, "AcsI, ApoI, XapI") & SiteLine(20, "GAATTC", 43, "EcoRI") &
                                     SiteLine(21, "AATT", 43, "Sse9I, TasI, Tsp509I, TspEI") &
                                     "ACGTGCACCGTCATGACGACGAAYTCGCATGATCGACTGACTG" & vbCrLf, result)

                     ' Cleanup leaves "gaattcRaattc", 12 letters with R at index 6. EcoRI is
                     ' listed at 6 over the variant and at 0 among the other cuts.
                     result = Submit(form, "10 gaattc Raattc")
                     Assert.Contains(SiteLine(6, "GAATTC", 12, "EcoRI"), VariantPart(result))
                     Assert.Contains(SiteLine(0, "GAATTC", 12, "EcoRI"), OtherPart(result))

                     ' Both an empty box and a digits-only box leave no letters after cleanup, so
                     ' both get the same message.
                     Assert.Equal("No sequence was added", Submit(form, ""))
                     Assert.Equal("No sequence was added", Submit(form, "1234"))
                     ' Only the start of the message is checked here, not the rest of the text.
                     Assert.StartsWith("No sequence varaint was included", Submit(form, "gaattcNB"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub TestDataAndClearFillAndEmptyTheBoxes()
        WithForm(Sub(form)
                     form.txtresult.Text = "old"
                     form.btnTestdata1.PerformClick()
                     Assert.Equal("acgtgcaccgtcatgacgacgaaYtcgcatgatcgactgactg ", form.txtSeq.Text)
                     ' Loading test data also empties the result box.
                     Assert.Equal("", form.txtresult.Text)

                     form.txtresult.Text = "old"
                     form.btnTestdata2.PerformClick()
                     Assert.Equal("agaaggactgactctStatcgcgagagcggagctccaagcccggcag", form.txtSeq.Text)
                     Assert.Equal("", form.txtresult.Text)

                     form.btnSubmit.PerformClick()
                     ' Clear empties both boxes even after a submit has filled the result box.
                     form.btnClear.PerformClick()
                     Assert.Equal("", form.txtSeq.Text)
                     Assert.Equal("", form.txtresult.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub HelpItemsShowWrappedText()
        WithForm(Sub(form)
                     form.btnTestdata1.PerformClick()
                     form.btnSubmit.PerformClick()
                     form.miAbout.PerformClick()
                     Assert.True(form.txtresult.WordWrap)
                     Assert.StartsWith("This program is designed to find restriction enzymes", form.txtresult.Text)

                     form.btnSubmit.PerformClick()
                     form.miInstructions.PerformClick()
                     Assert.True(form.txtresult.WordWrap)
                     Assert.StartsWith("Enter the sequence around the variant base", form.txtresult.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SiteRulesDecideWhatIsListed()
        WithForm(Sub(form)
                     ' CleanUp keeps the letters alone.
                     Assert.Equal("gaRttc", form.CleanUp(" 1 ga-R," & vbCrLf & "t.t c9 "))

                     ' Under site letter R the input R itself is no match; EcoRI's G takes it.
                     Dim result As String = Submit(form, "Raattc")
                     ' RAATTY is missing from the whole result, not only from the variant section.
                     Assert.DoesNotContain("RAATTY", result)
                     Assert.Contains(SiteLine(0, "GAATTC", 6, "EcoRI"), VariantPart(result))

                     ' An N at the variant's offset sends that site to the other cuts.
                     result = Submit(form, "ggWcctttgKacc")
                     ' This sequence has 13 letters with K at index 9. The site drawn at 8 covers
                     ' K. The site at 0 has W under the N, so it appears only among the other
                     ' cuts.
                     Assert.Contains(SiteLine(8, "GGNCC", 13, "AspS9I, BmgT120I, Cfr13I, Sau96I"), VariantPart(result))
                     Assert.Contains(SiteLine(0, "GGNCC", 13, "AspS9I, BmgT120I, Cfr13I, Sau96I"), OtherPart(result))
                     Assert.DoesNotContain(SiteLine(0, "GGNCC", 13, "AspS9I, BmgT120I, Cfr13I, Sau96I"), VariantPart(result))

                     ' A non-palindromic site is also found on the reverse strand.
                     result = Submit(form, "caKcc")
                     ' The site is drawn as it reads on the shown strand, starting at 0 and
                     ' covering K at index 2.
                     Assert.Contains(SiteLine(0, "CATCC", 5, "BseGI (f), BstF5I (f), BtsCI (f), FokI (f)"), VariantPart(result))

                     ' Other cuts are shown only for an enzyme that also cuts the variant.
                     result = Submit(form, "aagcttgaattcaaaaRaattc")
                     Assert.Contains(SiteLine(6, "GAATTC", 22, "EcoRI"), OtherPart(result))
                     ' The HindIII site at 0 does not cover R at index 16, so that enzyme is
                     ' absent from both sections.
                     Assert.DoesNotContain("HindIII", result)
                 End Sub)
    End Sub

    <Fact>
    Public Sub OverlappingSitesAreDrawnWhereTheyStartOnBothStrands()
        WithForm(Sub(form)
                     ' The second reverse-strand BsaXI site starts inside the first and covers K.
                     Dim result As String = Submit(form, "ggagggagcgtccKtaaaa")
                     ' This sequence has 19 letters with K at index 13. The site drawn at 4 spans
                     ' indices 4 to 14. The site at 0 lands among the other cuts.
                     Assert.Contains(SiteLine(4, "GGAGNNNNNGT", 19, "BsaXI (f)"), VariantPart(result))
                     Assert.Contains(SiteLine(0, "GGAGNNNNNGT", 19, "BsaXI (f)"), OtherPart(result))

                     form.btnTestdata2.PerformClick()
                     form.btnSubmit.PerformClick()
                     result = form.txtresult.Text
                     ' Test data 2 has 47 letters with S at index 15. The site drawn at 5 ends
                     ' exactly on it.
                     Assert.Contains(SiteLine(5, "GAYNNNNNVTC", 47, "Check - Hin4I (f)"), VariantPart(result))
                     ' Two different patterns for the same enzyme start at column 9. The test
                     ' expects them on adjacent lines in this order.
                     Assert.Contains(SiteLine(9, "GAYNNNNNVTC", 47, "Check - Hin4I (f)") &
                                     SiteLine(9, "GABNNNNNRTC", 47, "Check - Hin4I (f)"), OtherPart(result))
                 End Sub)
    End Sub
End Class
