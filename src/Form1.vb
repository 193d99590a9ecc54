''' <summary>
''' Takes a DNA sequence in which one position is written as a two-base ambiguity letter (W, S, M,
''' R, Y or K) and reports which recognition sites from a fixed table match over that position. The
''' submit handler strips the input to letters and passes it to test. test scans the lowered
''' sequence with every resite from MakeC: on the listed strand always, and on the
''' reverse-complement strand too when the site differs from it. Each resite carries the site text,
''' a regex whose classes also accept ambiguity letters, the enzyme names and an overlap flag. test
''' relies on site and pattern having the same length so it can map the variant position back into
''' the site. The report is monospaced text drawn above the uppercase sequence, so submit turns word
''' wrap off, and the help menu items turn it back on for prose.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Runs the whole analysis on the typed sequence and shows the report. WordWrap must be off
    ''' before the text is set so that each padded result line stays on one row and its columns line
    ''' up with the sequence line printed under them.
    ''' </summary>
    Protected Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        txtresult.Text = ""
        txtresult.WordWrap = False
        ' Trim runs first, but CleanUp alone would also drop leading and trailing spaces. For
        ' example, the test data's trailing space is gone either way before test sees the string.
        txtresult.Text = test(CleanUp(txtSeq.Text.Trim))
    End Sub

    ''' <summary>
    ''' Keeps only letters. Each non-letter (digit, space, dash, line break) is first turned into a
    ''' space, then all spaces are removed, so "ac g-t1" becomes "acgt". Letters that are not
    ''' nucleotide codes are kept and can later match only \w tokens. An empty string gives an empty
    ''' array, GetUpperBound returns -1, the loop is skipped and "" is returned, which test reports
    ''' as no sequence.
    ''' </summary>
    Public Function CleanUp(ByVal Formatted As String) As String
        Dim chars() As Char = Formatted.ToCharArray
        Dim i As Integer

        For i = 0 To chars.GetUpperBound(0)
            If Not Char.IsLetter(chars(i)) Then chars(i) = " "c
        Next
        Return New String(chars).Replace(" ", "")
    End Function

    ''' <summary>
    ''' Builds the whole report text. For each enzyme it finds regex matches on the lowered sequence
    ''' and locates the first ambiguity letter inside each match. It then files the hit under the
    ''' variant list (theres) or under that enzyme's other-sites list (withoutres), depending on
    ''' whether the site letter at that offset is a fixed base or N. It returns one of two plain
    ''' messages instead when the input is empty or holds no W, S, M, R, Y or K.
    ''' </summary>
    Public Function test(ByVal seq As String) As String
        Dim tester As System.Text.RegularExpressions.Regex
        Dim tester2 As System.Text.RegularExpressions.Regex
        Dim theMatch As System.Text.RegularExpressions.Match
        Dim theMatches As System.Text.RegularExpressions.MatchCollection
        Dim TheGroups As System.Text.RegularExpressions.GroupCollection
        ' Y is the start of an overlap window, X a group index and matchLength the length of the
        ' current hit; each is reassigned before use inside the enzyme loop.
        Dim Y, X, matchLength As Integer
        Dim cutsVariant As Boolean
        Dim variantOffset As Integer
        Dim theres, withoutres, Result As String

        Dim theEnzyme As resite
        Dim theEnzymes As Microsoft.VisualBasic.Collection
        ' These two-base ambiguity letters mark the variant position. B, D, H, V and N are not in
        ' this set, so a sequence that uses only those letters is rejected by the check below.
        Dim bases() As Char = {"w"c, "s"c, "m"c, "r"c, "y"c, "k"c}
        ' All matching runs on this lowercase copy because the patterns list lowercase letters
        ' only. seq keeps its case and is used only for the empty check, for the width of each
        ' line and for the uppercase sequence line.
        Dim lowerSeq As String = seq.ToLower
        Dim seqLength As Integer
        ' Checked before the variant test so that empty input gets its own message instead of the
        ' no-variant one.
        If seq = "" Then
            Return "No sequence was added"
        End If

        ' IndexOfAny returns -1 when none of the letters occurs, so one variant letter anywhere
        ' lets the scan go on. Several variant letters are accepted too, though each match looks
        ' only at its first one.
        If Not (lowerSeq.IndexOfAny(bases) >= 0) Then
            Return "No sequence varaint was included in the sequence. Identify the variant base with the letters W, S, M, R, Y, or K"
        End If

        ' A fresh collection is built on every submit, and its order sets the order of enzymes
        ' within each list of the report.
        theEnzymes = MakeC()
        'loop through collection
        theres = ""
        ' withoutres is emptied again at the end of each enzyme's pass. Result only ever grows and
        ' becomes the second section of the report.
        withoutres = ""
        Result = ""
        ' seqLength bounds the overlap windows below so that Substring never reads past the end of
        ' the sequence.
        seqLength = lowerSeq.Length

        ' theres gathers the variant-cutting lines of all enzymes. Each enzyme's other sites
        ' collect in withoutres and reach Result only if the same enzyme also cut at the variant
        ' (cutsVariant). Otherwise they are dropped when withoutres is cleared at the end of the
        ' pass.
        For Each theEnzyme In theEnzymes
            ' Reset for each enzyme, because it decides whether this enzyme's non-variant hits
            ' gathered in withoutres are kept.
            cutsVariant = False
            ' tester uses the handwritten pattern from MakeC for the listed strand. tester2 is the
            ' same pattern with IgnoreCase and is used only for the overlap windows. Since
            ' lowerSeq is already lowercase, both give the same matches here.
            tester = New System.Text.RegularExpressions.Regex(theEnzyme.thereg)
            tester2 = New System.Text.RegularExpressions.Regex(theEnzyme.thereg, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Matches returns non-overlapping hits scanned left to right, so after a hit at index
            ' i the next search starts at i plus the match length. Sites that overlap a found one
            ' are reported only through the OverLap scan below.
            theMatches = tester.Matches(lowerSeq)
            If theMatches.Count > 0 Then
                For Each theMatch In theMatches
                    ' The patterns in the table and those built by rege contain no parentheses, so
                    ' Groups holds only group 0, the whole match, and X takes only the value 0.
                    TheGroups = theMatch.Groups()
                    For X = 0 To TheGroups.Count - 1
                        'X=1 is orginal *22Oct04 changing to X=0)
                        variantOffset = lowerSeq.Substring(TheGroups(X).Index, TheGroups(X).Length).IndexOfAny(bases)
                        ' variantOffset is the position of the first variant letter inside the
                        ' matched text, or -1 if there is none. Trace with test data 1: GAATTC
                        ' matches "gaaytc" at index 20, offset 3 is y, and site letter 3 is T, not
                        ' N, so a line with 20 leading spaces goes into theres.
                        If variantOffset > -1 Then
                            ' Every pattern holds one token per site letter, so the matched text
                            ' is as long as thesite and variantOffset is also the offset into thesite. An
                            ' "N" there means the enzyme ignores the variant position and cuts
                            ' both alleles. Such a site goes to the other-cuts list rather than
                            ' the variant list.
                            If theEnzyme.thesite.Substring(variantOffset, 1).ToUpper <> "N" Then
                                ' Setting this once is enough to keep every withoutres line of
                                ' this enzyme, including lines added from earlier matches before
                                ' this one.
                                cutsVariant = True
                                ' Draws the site above the sequence, starting at its match column.
                                ' The line is padded to the sequence length so the tab and names
                                ' start at the same column on every line. This relies on the
                                ' Courier New output box and on WordWrap being off.
                                theres &= (Space(TheGroups(X).Index) + theEnzyme.thesite).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                            Else
                                withoutres &= (Space(TheGroups(X).Index) + theEnzyme.thesite).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                            End If
                        Else
                            ' No variant letter inside this match, so it is an ordinary site
                            ' elsewhere in the sequence. It is printed only if the same enzyme
                            ' also cuts at the variant.
                            withoutres &= (Space(TheGroups(X).Index) + theEnzyme.thesite).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                        End If

                        'Overlap look for sites that are even multiples of the sites in the sequence.
                        If theEnzyme.OverLap = True Then
                            ' The length of the whole match equals the site length, since every
                            ' token matches one character; it is 6 for GCNNGC, for example.
                            matchLength = theMatch.Value.Length
                            ' Tries each start from one to length-1 positions right of the hit,
                            ' which are the starts Matches skipped. Example: a 6-letter hit at 10
                            ' in a 20-letter sequence tries Y = 11 to 14. At Y = 15 the window
                            ' would end past index 19, so the check below leaves the loop.
                            For Y = TheGroups(X).Index + 1 To TheGroups(X).Index + matchLength - 1
                                ' Exit For rather than skipping one Y, because every larger Y runs
                                ' even further past the end.
                                If Y > seqLength - matchLength Then Exit For
                                ' The patterns are fixed length, so a match inside a window of
                                ' exactly matchLength letters must span the whole window.
                                If tester2.Matches(lowerSeq.Substring(Y, matchLength)).Count > 0 Then
                                    ' Same routing as for the direct hit, applied to the shifted
                                    ' window. The window's offset maps into thesite the same way
                                    ' because the window is exactly one site long.
                                    variantOffset = lowerSeq.Substring(Y, matchLength).IndexOfAny(bases)
                                    If variantOffset > -1 Then
                                        If theEnzyme.thesite.Substring(variantOffset, 1).ToUpper <> "N" Then
                                            cutsVariant = True
                                            ' Drawn from column Y, the window start, so an
                                            ' overlapping site appears shifted right of the hit it
                                            ' lies in.
                                            theres &= (Space(Y) + theEnzyme.thesite).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                        Else
                                            withoutres &= (Space(Y) + theEnzyme.thesite).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                        End If
                                    Else
                                        ' The window matches but holds no variant letter, so it is
                                        ' listed with the enzyme's other cuts.
                                        withoutres &= (Space(Y) + theEnzyme.thesite).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                    End If
                                End If
                            Next
                        End If
                    Next
                Next
            End If

            ' thesite2 is set only when the site differs from its reverse complement. For
            ' palindromic sites it stays Nothing, which VB string comparison treats as equal to
            ' "", so the reverse pass is skipped and a palindromic hit is not reported twice.
            If theEnzyme.thesite2 <> "" Then
                ' The reverse-strand pattern comes from rege in resite, not from the MakeC table,
                ' and it also has no capturing groups.
                tester = New System.Text.RegularExpressions.Regex(theEnzyme.thereg2)
                tester2 = New System.Text.RegularExpressions.Regex(theEnzyme.thereg2, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                'Loop through sequence 
                theMatches = tester.Matches(lowerSeq)
                ' The block below repeats the listed-strand logic with thesite2 and thereg2, and
                ' writes thesite2 into the lines so the report shows the reverse-complement text
                ' at the matched column. Any change to the routing rules has to be made in both
                ' blocks to keep the two strands consistent.
                If theMatches.Count > 0 Then
                    For Each theMatch In theMatches
                        TheGroups = theMatch.Groups()
                        For X = 0 To TheGroups.Count - 1
                            'X=1 is orginal *22Oct04 changing to X=0)
                            variantOffset = lowerSeq.Substring(TheGroups(X).Index, TheGroups(X).Length).IndexOfAny(bases)
                            If variantOffset > -1 Then
                                ' The N test reads thesite2, whose letters line up with the
                                ' reverse-strand match. For example, CTGAAG becomes CTTCAG, and a
                                ' variant at offset 1 is checked against T.
                                If theEnzyme.thesite2.Substring(variantOffset, 1).ToUpper <> "N" Then
                                    cutsVariant = True
                                    ' Same line format as on the listed strand. For a
                                    ' non-palindromic site, one enzyme can appear twice in theres,
                                    ' once per strand.
                                    theres &= (Space(TheGroups(X).Index) + theEnzyme.thesite2).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                Else
                                    withoutres &= (Space(TheGroups(X).Index) + theEnzyme.thesite2).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                End If
                            Else
                                ' A reverse-strand hit without a variant letter, kept in
                                ' withoutres under the same rule as on the listed strand.
                                withoutres &= (Space(TheGroups(X).Index) + theEnzyme.thesite2).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                            End If

                            'Overlap look for sites that are even multiples of the sites in the sequence.
                            If theEnzyme.OverLap = True Then
                                ' Overlap scan for the reverse strand, bounded the same way as on
                                ' the listed strand: windows stop once Y passes seqLength -
                                ' matchLength.
                                matchLength = theMatch.Value.Length
                                For Y = TheGroups(X).Index + 1 To TheGroups(X).Index + matchLength - 1
                                    If Y > seqLength - matchLength Then Exit For
                                    ' Uses tester2, built from thereg2 above, so each window is
                                    ' tested against the reverse-strand pattern.
                                    If tester2.Matches(lowerSeq.Substring(Y, matchLength)).Count > 0 Then
                                        variantOffset = lowerSeq.Substring(Y, matchLength).IndexOfAny(bases)
                                        If variantOffset > -1 Then
                                            If theEnzyme.thesite2.Substring(variantOffset, 1).ToUpper <> "N" Then
                                                cutsVariant = True
                                                theres &= (Space(Y) + theEnzyme.thesite2).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                            Else
                                                withoutres &= (Space(Y) + theEnzyme.thesite2).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                            End If
                                        Else
                                            withoutres &= (Space(Y) + theEnzyme.thesite2).PadRight(seq.Length) & vbTab & theEnzyme.thenames & vbCrLf
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    Next
                End If
            End If
            ' Only enzymes that hit the variant somewhere, on either strand, add their other
            ' sites. An enzyme whose hits all lack the variant adds nothing to the report.
            If cutsVariant = True Then
                Result = Result & withoutres
            End If
            ' Cleared for every enzyme so that lines never carry over to the next one.
            withoutres = ""
        Next

        ' Report layout: a header, the variant-site lines, the uppercase sequence drawn under them
        ' as a ruler, a blank line, then the other sites. When no enzyme cut at the variant,
        ' Result is dropped and only the single message is returned.
        If theres <> "" Then
            theres = "Enzymes that cut at the variant site" & vbCrLf & theres & seq.ToUpper & vbCrLf & vbCrLf & "Sites that are also cut by the enzymnes listed above" & vbCrLf & Result
        Else
            theres = "No enzymes cut polymorphic site"
        End If
        Return theres
    End Function


    ''' <summary>
    ''' Returns a new Collection of resite objects built from tab-separated lines. Each line holds
    ''' the site letters, the forward regex with one token per site letter, and the enzyme names.
    ''' The Boolean marks entries whose hits test also rescans for overlapping sites.
    ''' </summary>
    Private Function MakeC() As Collection
        ' A VB Collection keeps insertion order, so the report lists enzymes in the order of these
        ' Add calls. No key is given, so the same site may be added more than once.
        Dim toCheck As New Collection
        'key option can be used as string here
        toCheck.Add(New resite("TTATAA" & vbTab & "[twyk][twyk][mrwa][twyk][mrwa][mrwa]" & vbTab & "AanI, PsiI", False))
        toCheck.Add(New resite("CACCTGC" & vbTab & "[cmsy][mrwa][cmsy][cmsy][twyk][grsk][cmsy]" & vbTab & "AarI (f)", False))

        'Added N new
        toCheck.Add(New resite("GACNNNNNNGTC" & vbTab & "[grsk][mrwa][cmsy]\w\w\w\w\w\w[grsk][twyk][cmsy]" & vbTab & "AasI, DrdI, DseDI", True))

        toCheck.Add(New resite("AGGCCT" & vbTab & "[mrwa][grsk][grsk][cmsy][cmsy][twyk]" & vbTab & "AatI, Eco147I, PceI, SseBI, StuI", False))
        toCheck.Add(New resite("GACGTC" & vbTab & "[grsk][mrwa][cmsy][grsk][twyk][cmsy]" & vbTab & "AatII, ZraI", False))
        toCheck.Add(New resite("CCTCGAGG" & vbTab & "[cmsy][cmsy][twyk][cmsy][grsk][mrwa][grsk][grsk]" & vbTab & "AbsI", False))
        toCheck.Add(New resite("TGCGCA" & vbTab & "[twyk][grsk][cmsy][grsk][cmsy][mrwa]" & vbTab & "Acc16I, AviII, FspI, NsbI", False))
        toCheck.Add(New resite("ACCTGC" & vbTab & "[mrwa][cmsy][cmsy][twyk][grsk][cmsy]" & vbTab & "Acc36I (f), BfuAI (f), BspMI (f), BveI (f)", False))
        toCheck.Add(New resite("GGTACC" & vbTab & "[grsk][grsk][twyk][mrwa][cmsy][cmsy]" & vbTab & "Acc65I, Asp718I, KpnI", False))

        'To here changed so that it looks for just two nucleotides
        toCheck.Add(New resite("GGYRCC" & vbTab & "[grsk][grsk][cstmwk][mwagsk][cmsy][cmsy]" & vbTab & "AccB1I, BanI, BshNI, BspT107I", False))
        ' Sites with a long run of N carry the overlap flag here, so hits that start inside an
        ' earlier hit are still looked for.
        toCheck.Add(New resite("CCANNNNNTGG" & vbTab & "[cmsy][cmsy][mrwa]\w\w\w\w\w[twyk][grsk][grsk]" & vbTab & "AccB7I, BasI, PflMI, Van91I", True))
        toCheck.Add(New resite("CCGCTC" & vbTab & "[cmsy][cmsy][grsk][cmsy][twyk][cmsy]" & vbTab & "AccBSI (f), BsrBI (f), MbiI (f)", False))

        'this one wouldnt be found before GTCGAC
        toCheck.Add(New resite("GTMKAC" & vbTab & "[grsk][twyk][rwacsy][grstwy][mrwa][cmsy]" & vbTab & "Check - AccI, FblI, XmiI", False))

        ' CGCG is its own reverse complement, so only the forward pattern is searched and each hit
        ' is listed once.
        toCheck.Add(New resite("CGCG" & vbTab & "[cmsy][grsk][cmsy][grsk]" & vbTab & "AccII, Bsh1236I, BspFNI, BstFNI, BstUI, MvnI", False))
        toCheck.Add(New resite("TCCGGA" & vbTab & "[twyk][cmsy][cmsy][grsk][grsk][mrwa]" & vbTab & "AccIII, Aor13HI, BseAI, Bsp13I, BspEI, Kpn2I, MroI", False))
        toCheck.Add(New resite("CCGC" & vbTab & "[cmsy][cmsy][grsk][cmsy]" & vbTab & "AciI (f), BspACI (f), SsiI (f)", False))
        toCheck.Add(New resite("AACGTT" & vbTab & "[mrwa][mrwa][cmsy][grsk][twyk][twyk]" & vbTab & "AclI, Psp1406I", False))
        toCheck.Add(New resite("GGATC" & vbTab & "[grsk][grsk][mrwa][twyk][cmsy]" & vbTab & "AclWI (f), AlwI (f), BspPI (f)", False))
        ' Ambiguity letters in the site get their own classes, such as [cstmwk] for Y and [mwagsk]
        ' for R, which are the same tokens rege produces for those letters.
        toCheck.Add(New resite("YGGCCR" & vbTab & "[cstmwk][grsk][grsk][cmsy][cmsy][mwagsk]" & vbTab & "AcoI, CfrI, EaeI", True))
        toCheck.Add(New resite("RAATTY" & vbTab & "[mwagsk][mrwa][mrwa][twyk][twyk][cstmwk]" & vbTab & "AcsI, ApoI, XapI", True))
        ' CTGAAG is not its own reverse complement, so test also searches CTTCAG, built by Invert
        ' and turned into a pattern by rege.
        toCheck.Add(New resite("CTGAAG" & vbTab & "[cmsy][twyk][grsk][mrwa][mrwa][grsk]" & vbTab & "AcuI (f), Eco57I (f)", False))
        toCheck.Add(New resite("CACGTG" & vbTab & "[cmsy][mrwa][cmsy][grsk][twyk][grsk]" & vbTab & "AcvI, BbrPI, Eco72I, PmaCI, PmlI, PspCI", False))
        toCheck.Add(New resite("GRCGYC" & vbTab & "[grsk][mwagsk][cmsy][grsk][cstmwk][cmsy]" & vbTab & "AcyI, BsaHI, BssNI, BstACI, Hin1I, Hsp92I", False))
        toCheck.Add(New resite("CACNNNGTG" & vbTab & "[cmsy][mrwa][cmsy]\w\w\w[grsk][twyk][grsk]" & vbTab & "AdeI, DraIII", True))
        toCheck.Add(New resite("GTAC" & vbTab & "[grsk][twyk][mrwa][cmsy]" & vbTab & "AfaI, Csp6I, CviQI, RsaI, RsaNI", False))
        toCheck.Add(New resite("AGCGCT" & vbTab & "[mrwa][grsk][cmsy][grsk][cmsy][twyk]" & vbTab & "AfeI, Aor51HI, Eco47III", False))
        ' Seven N positions give seven \w tokens, keeping the pattern at 11 tokens for the 11 site
        ' letters.
        toCheck.Add(New resite("CCNNNNNNNGG" & vbTab & "[cmsy][cmsy]\w\w\w\w\w\w\w[grsk][grsk]" & vbTab & "AfiI, Bsc4I, BseLI, BsiYI, BslI", True))
        toCheck.Add(New resite("CTTAAG" & vbTab & "[cmsy][twyk][twyk][mrwa][mrwa][grsk]" & vbTab & "AflII, BfrI, BspTI, Bst98I, BstAFI, MspCI, Vha464I", False))
        toCheck.Add(New resite("ACRYGT" & vbTab & "[mrwa][cmsy][mwagsk][cstmwk][grsk][twyk]" & vbTab & "AflIII", False))
        toCheck.Add(New resite("ACCGGT" & vbTab & "[mrwa][cmsy][cmsy][grsk][grsk][twyk]" & vbTab & "AgeI, AsiGI, BshTI, CspAI, PinAI", False))

        toCheck.Add(New resite("GACNNNNNGTC" & vbTab & "[grsk][mrwa][cmsy]\w\w\w\w\w[grsk][twyk][cmsy]" & vbTab & "AhdI, AspEI, BmeRI, DriI, Eam1105I, EclHKI", True))
        toCheck.Add(New resite("ACTAGT" & vbTab & "[mrwa][cmsy][twyk][mrwa][grsk][twyk]" & vbTab & "AhlI, BcuI, SpeI", False))
        toCheck.Add(New resite("CACGTC" & vbTab & "[cmsy][mrwa][cmsy][grsk][twyk][cmsy]" & vbTab & "AjiI (f), BmgBI (f), BtrI (f)", False))
        ' W site letters map to [mratyk], the same class rege gives for w, so the forward and
        ' reverse patterns treat it alike.
        toCheck.Add(New resite("CCWGG" & vbTab & "[cmsy][cmsy][mratyk][grsk][grsk]" & vbTab & "AjnI, BseBI, Bst2UI, BstNI, BstOI, EcoRII, MvaI, Psp6I, PspGI", False))
        toCheck.Add(New resite("GAANNNNNNNTTGG" & vbTab & "[grsk][mrwa][mrwa]\w\w\w\w\w\w\w[twyk][twyk][grsk][grsk]" & vbTab & "AjuI (f)", True))

        toCheck.Add(New resite("CACNNNNGTG" & vbTab & "[cmsy][mrwa][cmsy]\w\w\w\w[grsk][twyk][grsk]" & vbTab & "AleI, OliI", True))
        toCheck.Add(New resite("GCANNNNNNTGC" & vbTab & "[grsk][cmsy][mrwa]\w\w\w\w\w\w[twyk][grsk][cmsy]" & vbTab & "AlfI (f)", True))
        toCheck.Add(New resite("GAACNNNNNNTCC" & vbTab & "[grsk][mrwa][mrwa][cmsy]\w\w\w\w\w\w[twyk][cmsy][cmsy]" & vbTab & "AloI (f)", True))
        toCheck.Add(New resite("AGCT" & vbTab & "[mrwa][grsk][cmsy][twyk]" & vbTab & "AluBI, AluI", False))
        'few errors resolved here useful to calc balance against 
        toCheck.Add(New resite("GWGCWC" & vbTab & "[grsk][mratyk][grsk][cmsy][mratyk][cmsy]" & vbTab & "Alw21I, Bbv12I, BsiHKAI", False))
        toCheck.Add(New resite("GTCTC" & vbTab & "[grsk][twyk][cmsy][twyk][cmsy]" & vbTab & "Alw26I (f), BsmAI (f), BstMAI (f)", False))
        toCheck.Add(New resite("GTGCAC" & vbTab & "[grsk][twyk][grsk][cmsy][mrwa][cmsy]" & vbTab & "Alw44I, ApaLI, VneI", False))

        toCheck.Add(New resite("CAGNNNCTG" & vbTab & "[cmsy][mrwa][grsk]\w\w\w[cmsy][twyk][grsk]" & vbTab & "AlwNI, CaiI", True))
        toCheck.Add(New resite("CYCGRG" & vbTab & "[cmsy][cstmwk][cmsy][grsk][mwagsk][grsk]" & vbTab & "Ama87I, AvaI, BmeT110I, BsiHKCI, BsoBI, Eco88I", False))
        toCheck.Add(New resite("GGGCCC" & vbTab & "[grsk][grsk][grsk][cmsy][cmsy][cmsy]" & vbTab & "ApaI, Bsp120I, PspOMI", False))
        toCheck.Add(New resite("GCWGC" & vbTab & "[grsk][cmsy][mratyk][grsk][cmsy]" & vbTab & "ApeKI, TseI", False))
        toCheck.Add(New resite("GGCGCGCC" & vbTab & "[grsk][grsk][cmsy][grsk][cmsy][grsk][cmsy][cmsy]" & vbTab & "AscI, PalAI, SgsI", False))
        toCheck.Add(New resite("ATTAAT" & vbTab & "[mrwa][twyk][twyk][mrwa][mrwa][twyk]" & vbTab & "AseI, PshBI, VspI", False))
        toCheck.Add(New resite("GCGATCGC" & vbTab & "[grsk][cmsy][grsk][mrwa][twyk][cmsy][grsk][cmsy]" & vbTab & "AsiSI, RgaI, SfaAI, SgfI", False))
        toCheck.Add(New resite("GAANNNNTTC" & vbTab & "[grsk][mrwa][mrwa]\w\w\w\w[twyk][twyk][cmsy]" & vbTab & "Asp700I, MroXI, PdmI, XmnI", True))
        toCheck.Add(New resite("CCTAGG" & vbTab & "[cmsy][cmsy][twyk][mrwa][grsk][grsk]" & vbTab & "AspA2I, AvrII, BlnI, XmaJI", False))
        toCheck.Add(New resite("GACNNNGTC" & vbTab & "[grsk][mrwa][cmsy]\w\w\w[grsk][twyk][cmsy]" & vbTab & "AspI, PflFI, PsyI, Tth111I", True))
        toCheck.Add(New resite("GCGC" & vbTab & "[grsk][cmsy][grsk][cmsy]" & vbTab & "AspLEI, BstHHI, CfoI, GlaI, HhaI, Hin6I, HinP1I, HspAI", False))
        ' A single N with no overlap flag, so a second GGNCC starting inside a found one is not
        ' reported.
        toCheck.Add(New resite("GGNCC" & vbTab & "[grsk][grsk]\w[cmsy][cmsy]" & vbTab & "AspS9I, BmgT120I, Cfr13I, Sau96I", False))
        toCheck.Add(New resite("AGTACT" & vbTab & "[mrwa][grsk][twyk][mrwa][cmsy][twyk]" & vbTab & "AssI, BmcAI, ScaI, ZrmI", False))
        toCheck.Add(New resite("CCSGG" & vbTab & "[cmsy][cmsy][cmygrk][grsk][grsk]" & vbTab & "AsuC2I, BcnI, BpuMI, NciI", False))
        toCheck.Add(New resite("GGTGA" & vbTab & "[grsk][grsk][twyk][grsk][mrwa]" & vbTab & "AsuHPI (f), HphI (f)", False))
        toCheck.Add(New resite("GCTAGC" & vbTab & "[grsk][cmsy][twyk][mrwa][grsk][cmsy]" & vbTab & "AsuNHI, BmtI, BspOI, NheI", False))

        toCheck.Add(New resite("GGWCC" & vbTab & "[grsk][grsk][mratyk][cmsy][cmsy]" & vbTab & "AvaII, Bme18I, Eco47I, SinI, VpaK11BI", False))
        toCheck.Add(New resite("CCTNAGG" & vbTab & "[cmsy][cmsy][twyk]\w[mrwa][grsk][grsk]" & vbTab & "AxyI, Bse21I, Bsu36I, Eco81I", False))
        toCheck.Add(New resite("ACNNNNGTAYC" & vbTab & "[mrwa][cmsy]\w\w\w\w[grsk][twyk][mrwa][cstmwk][cmsy]" & vbTab & "Check - BaeI (f)", True))
        toCheck.Add(New resite("TGGCCA" & vbTab & "[twyk][grsk][grsk][cmsy][cmsy][mrwa]" & vbTab & "BalI, MlsI, MluNI, MscI, Msp20I", False))
        toCheck.Add(New resite("GGATCC" & vbTab & "[grsk][grsk][mrwa][twyk][cmsy][cmsy]" & vbTab & "BamHI", False))
        toCheck.Add(New resite("GRGCYC" & vbTab & "[grsk][mwagsk][grsk][cmsy][cstmwk][cmsy]" & vbTab & "BanII, Eco24I, EcoT38I, FriOI", False))
        toCheck.Add(New resite("ATCGAT" & vbTab & "[mrwa][twyk][cmsy][grsk][mrwa][twyk]" & vbTab & "BanIII, Bsa29I, BseCI, BshVI, BspDI, BspXI, Bsu15I, BsuTUI, ClaI", False))
        'several errors resolved here
        toCheck.Add(New resite("GAAGNNNNNNTAC" & vbTab & "[grsk][mrwa][mrwa][grsk]\w\w\w\w\w\w[twyk][mrwa][cmsy]" & vbTab & "BarI (f)", True))

        toCheck.Add(New resite("CACGAG" & vbTab & "[cmsy][mrwa][cmsy][grsk][mrwa][grsk]" & vbTab & "BauI (f), BssSI (f), Bst2BI (f)", False))
        toCheck.Add(New resite("GGCGCC" & vbTab & "[grsk][grsk][cmsy][grsk][cmsy][cmsy]" & vbTab & "BbeI, DinI, EgeI, EheI, KasI, Mly113I, NarI, SfoI", False))
        toCheck.Add(New resite("GAAGAC" & vbTab & "[grsk][mrwa][mrwa][grsk][mrwa][cmsy]" & vbTab & "BbsI (f), BpiI (f), BpuAI (f), BstV2I (f)", False))
        toCheck.Add(New resite("GCATGC" & vbTab & "[grsk][cmsy][mrwa][twyk][grsk][cmsy]" & vbTab & "BbuI, PaeI, SphI", False))
        toCheck.Add(New resite("CCTCAGC" & vbTab & "[cmsy][cmsy][twyk][cmsy][mrwa][grsk][cmsy]" & vbTab & "BbvCI (f)", False))
        toCheck.Add(New resite("GCAGC" & vbTab & "[grsk][cmsy][mrwa][grsk][cmsy]" & vbTab & "BbvI (f), BseXI (f), BstV1I (f), Lsp1109I (f)", False))
        toCheck.Add(New resite("CCATC" & vbTab & "[cmsy][cmsy][mrwa][twyk][cmsy]" & vbTab & "BccI (f)", False))
        toCheck.Add(New resite("ACGGC" & vbTab & "[mrwa][cmsy][grsk][grsk][cmsy]" & vbTab & "BceAI (f)", False))
        toCheck.Add(New resite("CGANNNNNNTGC" & vbTab & "[cmsy][grsk][mrwa]\w\w\w\w\w\w[twyk][grsk][cmsy]" & vbTab & "BcgI (f)", True))
        toCheck.Add(New resite("GTATCC" & vbTab & "[grsk][twyk][mrwa][twyk][cmsy][cmsy]" & vbTab & "BciVI (f), BfuI (f)", False))
        toCheck.Add(New resite("TGATCA" & vbTab & "[twyk][grsk][mrwa][twyk][cmsy][mrwa]" & vbTab & "BclI, FbaI, Ksp22I", False))
        toCheck.Add(New resite("TGANNNNNNTCA" & vbTab & "[twyk][grsk][mrwa]\w\w\w\w\w\w[twyk][cmsy][mrwa]" & vbTab & "BdaI (f)", True))
        toCheck.Add(New resite("CTAG" & vbTab & "[cmsy][twyk][mrwa][grsk]" & vbTab & "BfaI, FspBI, MaeI, XspI", False))
        toCheck.Add(New resite("ACTGGG" & vbTab & "[mrwa][cmsy][twyk][grsk][grsk][grsk]" & vbTab & "BfiI (f), BmrI (f), BmuI (f)", False))
        toCheck.Add(New resite("CTRYAG" & vbTab & "[cmsy][twyk][mwagsk][cstmwk][mrwa][grsk]" & vbTab & "BfmI, BstSFI, SfcI", False))
        toCheck.Add(New resite("GATC" & vbTab & "[grsk][mrwa][twyk][cmsy]" & vbTab & "BfuCI, Bsp143I, BssMI, BstKTI, BstMBI, DpnI, DpnII, Kzo9I, MalI, MboI, NdeII, Sau3AI", False))
        toCheck.Add(New resite("GCCNNNNNGGC" & vbTab & "[grsk][cmsy][cmsy]\w\w\w\w\w[grsk][grsk][cmsy]" & vbTab & "BglI", True))
        toCheck.Add(New resite("AGATCT" & vbTab & "[mrwa][grsk][mrwa][twyk][cmsy][twyk]" & vbTab & "BglII", False))
        toCheck.Add(New resite("GCNGC" & vbTab & "[grsk][cmsy]\w[grsk][cmsy]" & vbTab & "BisI, BlsI, Fnu4HI, Fsp4HI, GluI, ItaI, SatI", False))
        toCheck.Add(New resite("GCTNAGC" & vbTab & "[grsk][cmsy][twyk]\w[mrwa][grsk][cmsy]" & vbTab & "BlpI, Bpu1102I, Bsp1720I, CelII", False))
        toCheck.Add(New resite("CCNGG" & vbTab & "[cmsy][cmsy]\w[grsk][grsk]" & vbTab & "Bme1390I, BmrFI, BssKI, BstSCI, MspR9I, ScrFI, StyD4I", False))
        toCheck.Add(New resite("GKGCMC" & vbTab & "[grsk][grstwy][grsk][cmsy][rwacsy][cmsy]" & vbTab & "Bme1580I, BseSI, BstSLI", False))
        toCheck.Add(New resite("GGNNCC" & vbTab & "[grsk][grsk]\w\w[cmsy][cmsy]" & vbTab & "BmiI, BspLI, NlaIV, PspN4I", False))
        toCheck.Add(New resite("GACNNNNGTC" & vbTab & "[grsk][mrwa][cmsy]\w\w\w\w[grsk][twyk][cmsy]" & vbTab & "BoxI, BstPAI, PshAI", True))
        toCheck.Add(New resite("GAGNNNNNCTC" & vbTab & "[grsk][mrwa][grsk]\w\w\w\w\w[cmsy][twyk][cmsy]" & vbTab & "BplI (f)", True))
        toCheck.Add(New resite("CTGGAG" & vbTab & "[cmsy][twyk][grsk][grsk][mrwa][grsk]" & vbTab & "BpmI (f), GsuI (f)", False))
        toCheck.Add(New resite("CCTNAGC" & vbTab & "[cmsy][cmsy][twyk]\w[mrwa][grsk][cmsy]" & vbTab & "Bpu10I (f)", False))
        toCheck.Add(New resite("TTCGAA" & vbTab & "[twyk][twyk][cmsy][grsk][mrwa][mrwa]" & vbTab & "Bpu14I, Bsp119I, BspT104I, BstBI, Csp45I, NspV, SfuI", False))
        toCheck.Add(New resite("CTTGAG" & vbTab & "[cmsy][twyk][twyk][grsk][mrwa][grsk]" & vbTab & "BpuEI (f)", False))
        toCheck.Add(New resite("CGATCG" & vbTab & "[cmsy][grsk][mrwa][twyk][cmsy][grsk]" & vbTab & "BpvUI, MvrI, Ple19I, PvuI", False))
        toCheck.Add(New resite("YACGTR" & vbTab & "[cstmwk][mrwa][cmsy][grsk][twyk][mwagsk]" & vbTab & "BsaAI, BstBAI, Ppu21I", True))
        'made +4 site --16/10/04
        toCheck.Add(New resite("GATNNNNATC" & vbTab & "[grsk][mrwa][twyk]\w\w\w\w[mrwa][twyk][cmsy]" & vbTab & "BsaBI, Bse8I, BseJI, MamI", True))
        toCheck.Add(New resite("GGTCTC" & vbTab & "[grsk][grsk][twyk][cmsy][twyk][cmsy]" & vbTab & "BsaI (f), Bso31I (f), BspTNI (f), Eco31I (f)", False))
        'been recodded
        toCheck.Add(New resite("CCNNGG" & vbTab & "[cmsy][cmsy]\w\w[grsk][grsk]" & vbTab & "BsaJI, BseDI, BssECI", False))
        toCheck.Add(New resite("GAATGC" & vbTab & "[grsk][mrwa][mrwa][twyk][grsk][cmsy]" & vbTab & "BsaMI (f), BsmI (f), Mva1269I (f), PctI (f)", False))
        toCheck.Add(New resite("WCCGGW" & vbTab & "[mratyk][cmsy][cmsy][grsk][grsk][mratyk]" & vbTab & "BsaWI", True))
        toCheck.Add(New resite("ACNNNNNCTCC" & vbTab & "[mrwa][cmsy]\w\w\w\w\w[cmsy][twyk][cmsy][cmsy]" & vbTab & "BsaXI (f)", True))

        toCheck.Add(New resite("RCCGGY" & vbTab & "[mwagsk][cmsy][cmsy][grsk][grsk][cstmwk]" & vbTab & "Bse118I, BsrFI, BssAI, Cfr10I", True))
        toCheck.Add(New resite("ACTGG" & vbTab & "[mrwa][cmsy][twyk][grsk][grsk]" & vbTab & "Bse1I (f), BseNI (f), BsrI (f), BsrSI (f)", False))
        toCheck.Add(New resite("GCAATG" & vbTab & "[grsk][cmsy][mrwa][mrwa][twyk][grsk]" & vbTab & "Bse3DI (f), BseMI (f), BsrDI (f)", False))
        toCheck.Add(New resite("GGATG" & vbTab & "[grsk][grsk][mrwa][twyk][grsk]" & vbTab & "BseGI (f), BstF5I (f), BtsCI (f), FokI (f)", False))
        toCheck.Add(New resite("CTCAG" & vbTab & "[cmsy][twyk][cmsy][mrwa][grsk]" & vbTab & "BseMII (f), BspCNI (f)", False))
        toCheck.Add(New resite("GCGCGC" & vbTab & "[grsk][cmsy][grsk][cmsy][grsk][cmsy]" & vbTab & "BsePI, BssHII, PauI", False))
        toCheck.Add(New resite("GAGGAG" & vbTab & "[grsk][mrwa][grsk][grsk][mrwa][grsk]" & vbTab & "BseRI (f)", False))
        toCheck.Add(New resite("CGGCCG" & vbTab & "[cmsy][grsk][grsk][cmsy][cmsy][grsk]" & vbTab & "BseX3I, BstZI, EagI, EclXI, Eco52I", False))
        toCheck.Add(New resite("CCCAGC" & vbTab & "[cmsy][cmsy][cmsy][mrwa][grsk][cmsy]" & vbTab & "BseYI (f), GsaI (f)", False))
        toCheck.Add(New resite("GTGCAG" & vbTab & "[grsk][twyk][grsk][cmsy][mrwa][grsk]" & vbTab & "BsgI (f)", False))
        toCheck.Add(New resite("CGRYCG" & vbTab & "[cmsy][grsk][mwagsk][cstmwk][cmsy][grsk]" & vbTab & "Bsh1285I, BsiEI, BstMCI", True))
        toCheck.Add(New resite("GGCC" & vbTab & "[grsk][grsk][cmsy][cmsy]" & vbTab & "BshFI, BsnI, BspANI, BsuRI, HaeIII, PhoI", False))
        toCheck.Add(New resite("CCGG" & vbTab & "[cmsy][cmsy][grsk][grsk]" & vbTab & "BsiSI, HapII, HpaII, MspI", False))
        toCheck.Add(New resite("CGTACG" & vbTab & "[cmsy][grsk][twyk][mrwa][cmsy][grsk]" & vbTab & "BsiWI, Pfl23II, PspLI", False))
        toCheck.Add(New resite("GGGAC" & vbTab & "[grsk][grsk][grsk][mrwa][cmsy]" & vbTab & "BslFI (f), BsmFI (f), FaqI (f)", False))
        toCheck.Add(New resite("CGTCTC" & vbTab & "[cmsy][grsk][twyk][cmsy][twyk][cmsy]" & vbTab & "BsmBI (f), Esp3I (f)", False))
        'differents here, sets are largly overlapped, the first set seem to report incorrectly
        toCheck.Add(New resite("GDGCHC" & vbTab & "[grsk]\w[grsk][cmsy]\w[cmsy]" & vbTab & "Check - Bsp1286I, MhlI, SduI", False))
        toCheck.Add(New resite("TGTACA" & vbTab & "[twyk][grsk][twyk][mrwa][cmsy][mrwa]" & vbTab & "Bsp1407I, BsrGI, BstAUI", False))
        toCheck.Add(New resite("CCATGG" & vbTab & "[cmsy][cmsy][mrwa][twyk][grsk][grsk]" & vbTab & "Bsp19I, NcoI", False))
        toCheck.Add(New resite("TCGCGA" & vbTab & "[twyk][cmsy][grsk][cmsy][grsk][mrwa]" & vbTab & "Bsp68I, BtuMI, NruI", False))
        toCheck.Add(New resite("TCATGA" & vbTab & "[twyk][cmsy][mrwa][twyk][grsk][mrwa]" & vbTab & "BspHI, CciI, PagI, RcaI", False))
        toCheck.Add(New resite("ACATGT" & vbTab & "[mrwa][cmsy][mrwa][twyk][grsk][twyk]" & vbTab & "BspLU11I, PciI, PscI", False))
        toCheck.Add(New resite("CTGCAG" & vbTab & "[cmsy][twyk][grsk][cmsy][mrwa][grsk]" & vbTab & "BspMAI, PstI", False))
        toCheck.Add(New resite("GCTCTTC" & vbTab & "[grsk][cmsy][twyk][cmsy][twyk][twyk][cmsy]" & vbTab & "BspQI (f), LguI (f), PciSI (f), SapI (f)", False))
        toCheck.Add(New resite("GTATAC" & vbTab & "[grsk][twyk][mrwa][twyk][mrwa][cmsy]" & vbTab & "BssNAI, Bst1107I, BstZ17I", False))
        toCheck.Add(New resite("CCWWGG" & vbTab & "[cmsy][cmsy][mratyk][mratyk][grsk][grsk]" & vbTab & "BssT1I, Eco130I, EcoT14I, ErhI, StyI", False))

        'just ACGT 22 Oct 04
        toCheck.Add(New resite("ACNGT" & vbTab & "[mrwa][cmsy]\w[grsk][twyk]" & vbTab & "Bst4CI, HpyCH4III, TaaI", False))

        'keep the uncertain sites from this point
        toCheck.Add(New resite("CTCTTC" & vbTab & "[cmsy][twyk][cmsy][twyk][twyk][cmsy]" & vbTab & "Bst6I (f), Eam1104I (f), EarI (f), Ksp632I (f)", False))
        toCheck.Add(New resite("GCANNNNNTGC" & vbTab & "[grsk][cmsy][mrwa]\w\w\w\w\w[twyk][grsk][cmsy]" & vbTab & "BstAPI", True))
        toCheck.Add(New resite("GCNNGC" & vbTab & "[grsk][cmsy]\w\w[grsk][cmsy]" & vbTab & "BstC8I, Cac8I", True))
        toCheck.Add(New resite("CTNAG" & vbTab & "[cmsy][twyk]\w[mrwa][grsk]" & vbTab & "BstDEI, DdeI, HpyF3I", False))
        toCheck.Add(New resite("CCRYGG" & vbTab & "[cmsy][cmsy][mwagsk][cstmwk][grsk][grsk]" & vbTab & "BstDSI, BtgI", False))
        toCheck.Add(New resite("GGTNACC" & vbTab & "[grsk][grsk][twyk]\w[mrwa][cmsy][cmsy]" & vbTab & "BstEII, BstPI, Eco91I, EcoO65I, PspEI", False))
        toCheck.Add(New resite("CCTNNNNNAGG" & vbTab & "[cmsy][cmsy][twyk]\w\w\w\w\w[mrwa][grsk][grsk]" & vbTab & "BstENI, EcoNI, XagI", True))
        'were commented
        toCheck.Add(New resite("RGCGCY" & vbTab & "[mwagsk][grsk][cmsy][grsk][cmsy][cstmwk]" & vbTab & "Check - BstH2I, HaeII", False))
        toCheck.Add(New resite("GCNNNNNNNGC" & vbTab & "[grsk][cmsy]\w\w\w\w\w\w\w[grsk][cmsy]" & vbTab & "BstMWI, HpyF10VI, MwoI", True))
        'note 1 error overlap between this site and BseYI CCCAGC 9 errors, if its not one its the other
        'also one error between this site and BseMII CTCAG
        toCheck.Add(New resite("RCATGY" & vbTab & "[mwagsk][cmsy][mrwa][twyk][grsk][cstmwk]" & vbTab & "BstNSI, NspI, XceI", True))
        toCheck.Add(New resite("TACGTA" & vbTab & "[twyk][mrwa][cmsy][grsk][twyk][mrwa]" & vbTab & "BstSNI, Eco105I, SnaBI", False))
        toCheck.Add(New resite("RGATCY" & vbTab & "[mwagsk][grsk][mrwa][twyk][cmsy][cstmwk]" & vbTab & "BstX2I, BstYI, MflI, PsuI, XhoII", False))
        toCheck.Add(New resite("CCANNNNNNTGG" & vbTab & "[cmsy][cmsy][mrwa]\w\w\w\w\w\w[twyk][grsk][grsk]" & vbTab & "BstXI", True))
        toCheck.Add(New resite("GCGATG" & vbTab & "[grsk][cmsy][grsk][mrwa][twyk][grsk]" & vbTab & "BtgZI (f)", False))
        toCheck.Add(New resite("GCAGTG" & vbTab & "[grsk][cmsy][mrwa][grsk][twyk][grsk]" & vbTab & "BtsI (f)", False))
        toCheck.Add(New resite("GCGGCCGC" & vbTab & "[grsk][cmsy][grsk][grsk][cmsy][cmsy][grsk][cmsy]" & vbTab & "CciNI, NotI", False))
        toCheck.Add(New resite("CCGCGG" & vbTab & "[cmsy][cmsy][grsk][cmsy][grsk][grsk]" & vbTab & "Cfr42I, KspI, SacII, Sfr303I, SgrBI, SstII", False))
        toCheck.Add(New resite("CCCGGG" & vbTab & "[cmsy][cmsy][cmsy][grsk][grsk][grsk]" & vbTab & "Cfr9I, SmaI, TspMI, XmaCI, XmaI", False))
        toCheck.Add(New resite("CGGWCCG" & vbTab & "[cmsy][grsk][grsk][mratyk][cmsy][cmsy][grsk]" & vbTab & "CpoI, CspI, Rsr2I, RsrII", False))
        toCheck.Add(New resite("GACGC" & vbTab & "[grsk][mrwa][cmsy][grsk][cmsy]" & vbTab & "CseI (f), HgaI (f)", False))
        toCheck.Add(New resite("CAANNNNNGTGG" & vbTab & "[cmsy][mrwa][mrwa]\w\w\w\w\w[grsk][twyk][grsk][grsk]" & vbTab & "CspCI (f)", True))
        '* looks a bit dodgy
        toCheck.Add(New resite("CATG" & vbTab & "[cmsy][mrwa][twyk][grsk]" & vbTab & "CviAII, FaeI, FatI, Hin1II, Hsp92II, NlaIII", False))
        ' A four-letter site with ambiguous ends and the overlap flag, so shifted windows inside
        ' each hit are also tried.
        toCheck.Add(New resite("RGCY" & vbTab & "[mwagsk][grsk][cmsy][cstmwk]" & vbTab & "CviJI, CviKI-1", True))
        toCheck.Add(New resite("TTTAAA" & vbTab & "[twyk][twyk][twyk][mrwa][mrwa][mrwa]" & vbTab & "DraI", False))
        toCheck.Add(New resite("RGGNCCY" & vbTab & "[mwagsk][grsk][grsk]\w[cmsy][cmsy][cstmwk]" & vbTab & "Check - DraII, EcoO109I", True))
        toCheck.Add(New resite("GGCGGA" & vbTab & "[grsk][grsk][cmsy][grsk][grsk][mrwa]" & vbTab & "EciI (f)", False))
        toCheck.Add(New resite("GAGCTC" & vbTab & "[grsk][mrwa][grsk][cmsy][twyk][cmsy]" & vbTab & "Ecl136II, EcoICRI, Psp124BI, SacI, SstI", False))
        toCheck.Add(New resite("GATATC" & vbTab & "[grsk][mrwa][twyk][mrwa][twyk][cmsy]" & vbTab & "Eco32I, EcoRV", False))
        toCheck.Add(New resite("CTGRAG" & vbTab & "[cmsy][twyk][grsk][mwagsk][mrwa][grsk]" & vbTab & "Eco57MI (f)", False))
        toCheck.Add(New resite("CAGCAG" & vbTab & "[cmsy][mrwa][grsk][cmsy][mrwa][grsk]" & vbTab & "EcoP15I (f)", False))
        'Added 4 new
        toCheck.Add(New resite("GAATTC" & vbTab & "[grsk][mrwa][mrwa][twyk][twyk][cmsy]" & vbTab & "EcoRI", False))
        toCheck.Add(New resite("ATGCAT" & vbTab & "[mrwa][twyk][grsk][cmsy][mrwa][twyk]" & vbTab & "EcoT22I, Mph1103I, NsiI, Zsp2I", False))
        toCheck.Add(New resite("AAGNNNNNCTT" & vbTab & "[mrwa][mrwa][grsk]\w\w\w\w\w[cmsy][twyk][twyk]" & vbTab & "FalI (f)", True))
        toCheck.Add(New resite("CCCGC" & vbTab & "[cmsy][cmsy][cmsy][grsk][cmsy]" & vbTab & "FauI (f), SmuI (f)", False))
        toCheck.Add(New resite("CATATG" & vbTab & "[cmsy][mrwa][twyk][mrwa][twyk][grsk]" & vbTab & "FauNDI, NdeI", False))
        toCheck.Add(New resite("GGCCGGCC" & vbTab & "[grsk][grsk][cmsy][cmsy][grsk][grsk][cmsy][cmsy]" & vbTab & "FseI, RigI", False))
        toCheck.Add(New resite("RTGCGCAY" & vbTab & "[mwagsk][twyk][grsk][cmsy][grsk][cmsy][mrwa][cstmwk]" & vbTab & "FspAI", True))
        ' The Y gets a class, but the five N letters and the V together form six \w tokens,
        ' keeping the pattern at 11 tokens for the 11 site letters.
        toCheck.Add(New resite("GAYNNNNNVTC" & vbTab & "[grsk][mrwa][cstmwk]\w\w\w\w\w\w[twyk][cmsy]" & vbTab & "Check - Hin4I (f)", True))
        ' V and B at the ends become \w and match any letter. The names text carries the "Check -"
        ' prefix into the report unchanged.
        toCheck.Add(New resite("VCTCGAGB" & vbTab & "\w[cmsy][twyk][cmsy][grsk][mrwa][grsk]\w" & vbTab & "Check - PspXI", True))
        toCheck.Add(New resite("GTYRAC" & vbTab & "[grsk][twyk][cstmwk][mwagsk][mrwa][cmsy]" & vbTab & "HincII, HindII", True))
        toCheck.Add(New resite("AAGCTT" & vbTab & "[mrwa][mrwa][grsk][cmsy][twyk][twyk]" & vbTab & "HindIII", False))
        toCheck.Add(New resite("GANTC" & vbTab & "[grsk][mrwa]\w[twyk][cmsy]" & vbTab & "HinfI", False))
        toCheck.Add(New resite("GTTAAC" & vbTab & "[grsk][twyk][twyk][mrwa][mrwa][cmsy]" & vbTab & "HpaI, KspAI", False))
        'A 9/12 corrected the A in the center of the site to N. Site added.
        toCheck.Add(New resite("GTNNAC" & vbTab & "[grsk][twyk]\w\w[mrwa][cmsy]" & vbTab & "Hpy166II, Hpy8I", True))
        toCheck.Add(New resite("TCNGA" & vbTab & "[twyk][cmsy]\w[grsk][mrwa]" & vbTab & "Hpy188I", False))
        toCheck.Add(New resite("TCNNGA" & vbTab & "[twyk][cmsy]\w\w[grsk][mrwa]" & vbTab & "Hpy188III", True))
        'sie altered to CGWCG
        toCheck.Add(New resite("CGWCG" & vbTab & "[cmsy][grsk][mratyk][cmsy][grsk]" & vbTab & "Hpy99I", False))
        toCheck.Add(New resite("CCTTC" & vbTab & "[cmsy][cmsy][twyk][twyk][cmsy]" & vbTab & "HpyAV (f)", False))
        toCheck.Add(New resite("ACGT" & vbTab & "[mrwa][cmsy][grsk][twyk]" & vbTab & "HpyCH4IV, MaeII, TaiI", False))
        toCheck.Add(New resite("TGCA" & vbTab & "[twyk][grsk][cmsy][mrwa]" & vbTab & "HpyCH4V", False))
        toCheck.Add(New resite("GCATC" & vbTab & "[grsk][cmsy][mrwa][twyk][cmsy]" & vbTab & "LweI (f), SfaNI (f)", False))
        toCheck.Add(New resite("ACCWGGT" & vbTab & "[mrwa][cmsy][cmsy][mratyk][grsk][grsk][twyk]" & vbTab & "MabI, SexAI", False))
        toCheck.Add(New resite("GTNAC" & vbTab & "[grsk][twyk]\w[mrwa][cmsy]" & vbTab & "MaeIII", False))
        'expanded this  A 9/12
        toCheck.Add(New resite("CGCGCGCG" & vbTab & "[cmsy][grsk][cmsy][grsk][cmsy][grsk][cmsy][grsk]" & vbTab & "MauBI", False))
        toCheck.Add(New resite("GAAGA" & vbTab & "[grsk][mrwa][mrwa][grsk][mrwa]" & vbTab & "MboII (f)", False))
        toCheck.Add(New resite("CAATTG" & vbTab & "[cmsy][mrwa][mrwa][twyk][twyk][grsk]" & vbTab & "MfeI, MunI", False))
        'changed from ACGGGT impacts
        toCheck.Add(New resite("ACGCGT" & vbTab & "[mrwa][cmsy][grsk][cmsy][grsk][twyk]" & vbTab & "MluI", False))
        toCheck.Add(New resite("GAGTC" & vbTab & "[grsk][mrwa][grsk][twyk][cmsy]" & vbTab & "MlyI (f), PleI (f), PpsI (f), SchI (f)", False))
        toCheck.Add(New resite("TCCRAC" & vbTab & "[twyk][cmsy][cmsy][mwagsk][mrwa][cmsy]" & vbTab & "MmeI (f)", False))
        toCheck.Add(New resite("CCTC" & vbTab & "[cmsy][cmsy][twyk][cmsy]" & vbTab & "MnlI (f)", False))
        toCheck.Add(New resite("CGCCGGCG" & vbTab & "[cmsy][grsk][cmsy][cmsy][grsk][grsk][cmsy][grsk]" & vbTab & "MreI", False))
        'note three site over laps here one seeems more likely not to be one
        toCheck.Add(New resite("GCCGGC" & vbTab & "[grsk][cmsy][cmsy][grsk][grsk][cmsy]" & vbTab & "MroNI, NaeI, NgoMIV, PdiI", False))
        toCheck.Add(New resite("TTAA" & vbTab & "[twyk][twyk][mrwa][mrwa]" & vbTab & "MseI, Tru1I, Tru9I", False))

        '* suspicious
        toCheck.Add(New resite("CAYNNNNRTG" & vbTab & "[cmsy][mrwa][cstmwk]\w\w\w\w[mwagsk][twyk][grsk]" & vbTab & "Check - MslI, RseI, SmiMI", True))
        toCheck.Add(New resite("CMGCKG" & vbTab & "[cmsy][rwacsy][grsk][cmsy][grstwy][grsk]" & vbTab & "MspA1I", False))
        toCheck.Add(New resite("GTTTAAAC" & vbTab & "[grsk][twyk][twyk][twyk][mrwa][mrwa][mrwa][cmsy]" & vbTab & "MssI, PmeI", True))
        toCheck.Add(New resite("GCCGAG" & vbTab & "[grsk][cmsy][cmsy][grsk][mrwa][grsk]" & vbTab & "NmeAIII (f)", False))
        toCheck.Add(New resite("GTSAC" & vbTab & "[grsk][twyk][cmygrk][mrwa][cmsy]" & vbTab & "NmuCI, Tsp45I", False))
        'always potential a subtype hear no data
        toCheck.Add(New resite("TTAATTAA" & vbTab & "[twyk][twyk][mrwa][mrwa][twyk][twyk][mrwa][mrwa]" & vbTab & "PacI", False))
        toCheck.Add(New resite("CTCGAG" & vbTab & "[cmsy][twyk][cmsy][grsk][mrwa][grsk]" & vbTab & "PaeR7I, Sfr274I, SlaI, StrI, TliI, XhoI", False))
        toCheck.Add(New resite("CCCWGGG" & vbTab & "[cmsy][cmsy][cmsy][mratyk][grsk][grsk][grsk]" & vbTab & "PasI", False))
        toCheck.Add(New resite("GAWTC" & vbTab & "[grsk][mrwa][mratyk][twyk][cmsy]" & vbTab & "PfeI, TfiI", False))
        toCheck.Add(New resite("TCCNGGA" & vbTab & "[twyk][cmsy][cmsy]\w[grsk][grsk][mrwa]" & vbTab & "PfoI", False))
        toCheck.Add(New resite("GAACNNNNNCTC" & vbTab & "[grsk][mrwa][mrwa][cmsy]\w\w\w\w\w[cmsy][twyk][cmsy]" & vbTab & "PpiI (f)", True))
        toCheck.Add(New resite("RGGWCCY" & vbTab & "[mwagsk][grsk][grsk][mratyk][cmsy][cmsy][cstmwk]" & vbTab & "PpuMI, Psp5II, PspPPI", False))
        toCheck.Add(New resite("GAACNNNNNNTAC" & vbTab & "[grsk][mrwa][mrwa][cmsy]\w\w\w\w\w\w[twyk][mrwa][cmsy]" & vbTab & "PsrI (f)", True))
        toCheck.Add(New resite("CAGCTG" & vbTab & "[cmsy][mrwa][grsk][cmsy][twyk][grsk]" & vbTab & "PvuII", False))
        toCheck.Add(New resite("GTCGAC" & vbTab & "[grsk][twyk][cmsy][grsk][mrwa][cmsy]" & vbTab & "SalI", False))
        toCheck.Add(New resite("GGGWCCC" & vbTab & "[grsk][grsk][grsk][mratyk][cmsy][cmsy][cmsy]" & vbTab & "SanDI", False))
        toCheck.Add(New resite("CCTGCAGG" & vbTab & "[cmsy][cmsy][twyk][grsk][cmsy][mrwa][grsk][grsk]" & vbTab & "SbfI, SdaI, Sse8387I", False))

        ' S site letters use [cmygrk], the same class rege returns for s.
        toCheck.Add(New resite("ASST" & vbTab & "[mrwa][cmygrk][cmygrk][twyk]" & vbTab & "SetI", False))
        toCheck.Add(New resite("GGCCNNNNNGGCC" & vbTab & "[grsk][grsk][cmsy][cmsy]\w\w\w\w\w[grsk][grsk][cmsy][cmsy]" & vbTab & "SfiI", True))
        toCheck.Add(New resite("CRCCGGYG" & vbTab & "[cmsy][mwagsk][cmsy][cmsy][grsk][grsk][cstmwk][grsk]" & vbTab & "SgrAI", False))
        toCheck.Add(New resite("CGTCGACG" & vbTab & "[cmsy][grsk][twyk][cmsy][grsk][mrwa][cmsy][grsk]" & vbTab & "SgrDI", False))
        'Added New 4 12/10/04
        toCheck.Add(New resite("ATTTAAAT" & vbTab & "[mrwa][twyk][twyk][twyk][mrwa][mrwa][mrwa][twyk]" & vbTab & "SmiI, SwaI", False))


        toCheck.Add(New resite("CTYRAG" & vbTab & "[cmsy][twyk][cstmwk][mwagsk][mrwa][grsk]" & vbTab & "SmlI, SmoI", True))

        toCheck.Add(New resite("GCCCGGGC" & vbTab & "[grsk][cmsy][cmsy][cmsy][grsk][grsk][grsk][cmsy]" & vbTab & "SrfI", False))
        toCheck.Add(New resite("AATT" & vbTab & "[mrwa][mrwa][twyk][twyk]" & vbTab & "Sse9I, TasI, Tsp509I, TspEI", False))
        toCheck.Add(New resite("AATATT" & vbTab & "[mrwa][mrwa][twyk][mrwa][twyk][twyk]" & vbTab & "SspI", False))
        'TCGA 22 Oct 04 removed a +4 site added TaqI site
        toCheck.Add(New resite("TCGA" & vbTab & "[twyk][cmsy][grsk][mrwa]" & vbTab & "TaqI", False))
        'ar more likely to cut WGTACW than TGTACA (see Alw44 above)
        toCheck.Add(New resite("WGTACW" & vbTab & "[mratyk][grsk][twyk][mrwa][cmsy][mratyk]" & vbTab & "TatI", True))
        'way to many sites wiithout just one nucletide for TauI
        toCheck.Add(New resite("GCSGC" & vbTab & "[grsk][cmsy][cmygrk][grsk][cmsy]" & vbTab & "TauI", True))
        toCheck.Add(New resite("CASTG" & vbTab & "[cmsy][mrwa][cmygrk][twyk][grsk]" & vbTab & "TscAI, TspRI", False))
        'assume a and g have butting S's and are likey to be misread
        toCheck.Add(New resite("TARCCA" & vbTab & "[twyk][mrwa][mwagsk][cmsy][cmsy][mrwa]" & vbTab & "TsoI (f)", False))
        toCheck.Add(New resite("ATGAA" & vbTab & "[mrwa][twyk][grsk][mrwa][mrwa]" & vbTab & "TspDTI (f)", False))
        toCheck.Add(New resite("ACGGA" & vbTab & "[mrwa][cmsy][grsk][grsk][mrwa]" & vbTab & "TspGWI (f)", False))
        toCheck.Add(New resite("CACNNNNNNTCC" & vbTab & "[cmsy][mrwa][cmsy]\w\w\w\w\w\w[twyk][cmsy][cmsy]" & vbTab & "TstI (f)", True))
        toCheck.Add(New resite("TCTAGA" & vbTab & "[twyk][cmsy][twyk][mrwa][grsk][mrwa]" & vbTab & "XbaI", False))
        ' Nine N positions give the longest gap in the table; the pattern still has 15 tokens for
        ' the 15 site letters.
        toCheck.Add(New resite("CCANNNNNNNNNTGG" & vbTab & "[cmsy][cmsy][mrwa]\w\w\w\w\w\w\w\w\w[twyk][grsk][grsk]" & vbTab & "XcmI", True))
        ' Nothing caches this list, so every submit rebuilds all entries and their reverse
        ' patterns.
        Return toCheck
    End Function

    ''' <summary>
    ''' Empties both boxes without touching WordWrap; the next submit sets it off again anyway.
    ''' </summary>
    Protected Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtresult.Text = ""
        txtSeq.Text = ""
    End Sub

    ''' <summary>
    ''' Fills the input only; the analysis runs on submit, where the trailing space is trimmed and
    ''' the uppercase Y is lowered to y.
    ''' </summary>
    Private Sub btnTestdata1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestdata1.Click
        txtresult.Text = ""
        txtSeq.Text = "acgtgcaccgtcatgacgacgaaYtcgcatgatcgactgactg "
    End Sub

    ''' <summary>
    ''' The S at index 15 is the variant letter. The help text points to this sample to show an
    ''' overlap hit.
    ''' </summary>
    Private Sub btnTestdata2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestdata2.Click
        txtresult.Text = ""
        txtSeq.Text = "agaaggactgactctStatcgcgagagcggagctccaagcccggcag"
    End Sub

    ''' <summary>
    ''' Word wrap is turned on so the prose wraps; the next submit turns it off again for the
    ''' aligned report.
    ''' </summary>
    Private Sub miAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAbout.Click
        txtresult.WordWrap = True
        txtresult.Text = "This program is designed to find restriction enzymes that cut one variant but no the other of a polymorphic site. The program looks for restriction sites that contain the variant base (identified by the use of an IUPAC 1-letter code abbreviation) in the input sequence." & vbCrLf & _
            "Where a restriction site is cleaved by more than one enzyme, the names are place on the same line, occasional this may extend beyond the visible part of the textbox. In these cases use the horizontal scrollbar to see the full list. Where the enzyme name is followed by a '(F)', it indicates that the enzyme cuts the DNA in the flanking sequence and not in the enzymes binding site. If 'Check -' is on the same line it indicates that the recognition consensus sequence contains positions that can be three (B, D, H or V) of the four nucleotides. These may confuse the program and so you should check that the enzyme is suitable." & vbCrLf & _
            "If an enzyme also cuts other sites in the sequence these sites are shown below the sequence. Enzymes that have a non-palindromic site are screened against the test sequence in both directions and may appear twice in the results." & vbCrLf
        txtresult.Text &= "The program also looks for overlapping restriction sites of degenerate sites. e.g. agaaggactgactctStatcgcgagagcggagctccaagcccggcag (press the Test data 2 button). This fragment has two overlapping sites for the non-palindromic Hin 4I enzyme, one site contains the S base while the other does not."
    End Sub

    ''' <summary>
    ''' Shows the usage text with word wrap on, like the about item. The sequences quoted here are
    ''' the ones the two test-data buttons load.
    ''' </summary>
    Private Sub miInstructions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInstructions.Click
        txtresult.WordWrap = True
        txtresult.Text = "Enter the sequence around the variant base (maximum length of 50bp). The variant base should be identified using a degenerate nucleotide letter. The program has two test sequences imported by pressing the Test data buttons." & vbCrLf & _
            "Test data 1 imports the sequence 'acgtgcaccgtcatgacgacgaaYtcgcatgatcgactgactg' note the polymorphic 'Y' residue, if you change the 'Y' for a 'S' the selected enzymes change."
        txtresult.Text &= vbCrLf & "Test data 2 imports the sequence 'agaaggactgactctStatcgcgagagcggagctccaagcccggcag', this fragment has two overlapping sites for the non-palindromic Hin 4I enzyme, one site contains the S base while the other does not."
    End Sub

    ''' <summary>
    ''' Holds one recognition site: its letters, a regex for the listed strand and, when the reverse
    ''' complement differs, the reverse site and its regex. test reads them through the read-only
    ''' properties, and only addname changes them after construction.
    ''' </summary>
    Friend Class resite
        Private bOverlap As Boolean
        Private site As String
        Private names As String
        ''' <summary>
        ''' reg and reg2 start as Nothing. The &amp; operator treats Nothing as an empty string, so
        ''' the constructors can append tokens to them straight away.
        ''' </summary>
        Private reg As String
        ''' <summary>
        ''' site2 and reg2 stay Nothing for palindromic sites.
        ''' </summary>
        Private site2, reg2 As String

        ''' <summary>
        ''' Returns the reverse complement in lowercase. Letters are read from the end and each
        ''' IUPAC code is swapped for its complement, so "CTGAAG" gives "cttcag". X and N both
        ''' become n, S and W map to themselves, and any other character is copied unchanged. An
        ''' empty input gives upper = -1, so the loop does not run and "" is returned.
        ''' </summary>
        Public Function Invert(ByVal Sequence As String) As String
            Dim chars() As Char = Sequence.ToLower.ToCharArray()
            Dim upper As Integer = chars.GetUpperBound(0)
            Dim invChars As New System.Text.StringBuilder
            ' The loop reuses upper as its counter, walking from the last index down to 0 so that
            ' the output comes out reversed.
            For upper = upper To 0 Step -1
                Select Case chars(upper)
                    Case "a"c
                        invChars.Append("t")
                    Case "c"c
                        invChars.Append("g")
                    Case "g"c
                        invChars.Append("c")
                    Case "t"c
                        invChars.Append("a")
                    Case "x"c, "n"c
                        invChars.Append("n")
                    Case "b"c
                        invChars.Append("v")
                    Case "d"c
                        invChars.Append("h")
                    Case "h"c
                        invChars.Append("d")
                    Case "k"c
                        invChars.Append("m")
                    Case "m"c
                        invChars.Append("k")
                    Case "r"c
                        invChars.Append("y")
                    Case "s"c
                        invChars.Append("s")
                    Case "v"c
                        invChars.Append("b")
                    Case "w"c
                        invChars.Append("w")
                    Case "y"c
                        invChars.Append("r")
                    Case Else
                        invChars.Append(chars(upper))
                End Select
            Next
            Return invChars.ToString
        End Function

        ''' <summary>
        ''' Builds both patterns with rege from the site letters alone, and bOverlap keeps its
        ''' default of False. MakeC calls the other constructor.
        ''' </summary>
        Friend Sub New(ByVal siteSequence As String, ByVal Aname As String)
            Dim inverted As String
            Dim i As Integer
            site = siteSequence
            names = Aname
            For i = 0 To siteSequence.Length - 1
                reg &= rege(siteSequence.Chars(i))
            Next

            inverted = Invert(siteSequence).ToUpper

            ' The comparison ignores case, so a palindromic site such as GAATTC leaves site2 and
            ' reg2 unset.
            If siteSequence.ToLower <> inverted.ToLower Then
                site2 = inverted
                For i = 0 To site2.Length - 1
                    reg2 &= rege(site2.Chars(i))
                Next
            End If

        End Sub

        ''' <summary>
        ''' Parses a MakeC line split on tabs into the site (field 0), the handwritten pattern
        ''' (field 1) and the names (field 2). A line with fewer than three fields throws
        ''' IndexOutOfRangeException. The forward pattern is taken as written and never checked
        ''' against the site, yet test relies on it having one token per site letter.
        ''' </summary>
        Friend Sub New(ByVal Line As String, ByVal overlapping As Boolean)
            Dim inverted As String
            Dim temp() As String
            Dim i As Integer
            temp = Line.Split(vbTab)
            reg = temp(1)
            site = temp(0)
            names = temp(2)
            inverted = Invert(site).ToUpper
            ' Same palindrome test as in the other constructor; only the reverse pattern is
            ' generated by rege.
            If site.ToLower <> inverted.ToLower Then
                site2 = inverted
                For i = 0 To site2.Length - 1
                    reg2 &= rege(site2.Chars(i))
                Next
            End If
            bOverlap = overlapping
        End Sub

        ''' <summary>
        ''' Appends another name after a comma. test prints all names as one field after the tab.
        ''' </summary>
        Friend Sub addname(ByVal name As String)
            names &= ", " & name
        End Sub

        'properties  to use the private variants
        Friend ReadOnly Property thesite() As String
            Get
                Return site
            End Get
        End Property

        ''' <summary>
        ''' Nothing for palindromic sites; test compares it with "" to skip the reverse pass.
        ''' </summary>
        Friend ReadOnly Property thesite2() As String
            Get
                Return site2
            End Get
        End Property

        Friend ReadOnly Property thenames() As String
            Get
                Return names
            End Get
        End Property

        Friend ReadOnly Property thereg() As String
            Get
                Return reg
            End Get
        End Property

        Friend ReadOnly Property thereg2() As String
            Get
                Return reg2
            End Get
        End Property


        ''' <summary>
        ''' Maps one site letter to a regex token. A base or two-base code becomes a class of the
        ''' lowercase sequence letters it may meet, while N, the three-base codes B, D, H and V, and
        ''' any other character fall through to \w. For example, "GAC" yields "[grsk][mrwa][cmsy]".
        ''' Every token matches exactly one character, which test relies on to map offsets back into
        ''' the site.
        ''' </summary>
        Private Function rege(ByVal b As String) As String
            '\w matches any char a-z, A-Z, 0-9 and _
            Dim replacement As String = "\w"
            'as we already made them lower case use ToLower not ToUpper in test
            Select Case b.ToLower
                Case "a"
                    replacement = "[mrwa]"
                Case "c"
                    replacement = "[cmsy]"
                Case "g"
                    replacement = "[grsk]"
                Case "t"
                    replacement = "[twyk]"
                Case "r"
                    replacement = "[mwagsk]"
                Case "y"
                    replacement = "[cstmwk]"
                Case "s"
                    replacement = "[cmygrk]"
                Case "w"
                    replacement = "[mratyk]"
                Case "k"
                    replacement = "[grstwy]"
                Case "m"
                    replacement = "[rwacsy]"
                Case "n"
                    replacement = "\w"
            End Select
            Return replacement
        End Function

        ''' <summary>
        ''' Set only through the tab-line constructor. When True, test rescans the shifted windows
        ''' inside each hit.
        ''' </summary>
        Public ReadOnly Property OverLap() As Boolean
            Get
                Return bOverlap
            End Get
        End Property

    End Class
End Class
