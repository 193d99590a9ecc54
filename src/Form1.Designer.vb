Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.miAbout = New System.Windows.Forms.MenuItem
        Me.miInstructions = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSeq = New System.Windows.Forms.TextBox
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.btnTestdata1 = New System.Windows.Forms.Button
        Me.btnTestdata2 = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.txtresult = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miAbout, Me.miInstructions})
        Me.MenuItem1.Text = "Help"
        '
        'miAbout
        '
        Me.miAbout.Index = 0
        Me.miAbout.Text = "About"
        '
        'miInstructions
        '
        Me.miInstructions.Index = 1
        Me.miInstructions.Text = "Instructions"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(512, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter the sequence around the variant base (maximum length of 50bp). The variant " & _
        "base should be identified using a degenerate nucleotide letter."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSeq
        '
        Me.txtSeq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSeq.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeq.Location = New System.Drawing.Point(8, 40)
        Me.txtSeq.MaxLength = 50
        Me.txtSeq.Name = "txtSeq"
        Me.txtSeq.Size = New System.Drawing.Size(504, 22)
        Me.txtSeq.TabIndex = 1
        Me.txtSeq.Text = ""
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.Location = New System.Drawing.Point(440, 64)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.TabIndex = 2
        Me.btnSubmit.Text = "btnSubmit"
        '
        'btnTestdata1
        '
        Me.btnTestdata1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTestdata1.Location = New System.Drawing.Point(280, 352)
        Me.btnTestdata1.Name = "btnTestdata1"
        Me.btnTestdata1.TabIndex = 3
        Me.btnTestdata1.Text = "Test data 1"
        '
        'btnTestdata2
        '
        Me.btnTestdata2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTestdata2.Location = New System.Drawing.Point(360, 352)
        Me.btnTestdata2.Name = "btnTestdata2"
        Me.btnTestdata2.TabIndex = 4
        Me.btnTestdata2.Text = "Test data 2"
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(440, 352)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.TabIndex = 5
        Me.btnClear.Text = "Clear"
        '
        'txtresult
        '
        Me.txtresult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtresult.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtresult.Location = New System.Drawing.Point(8, 96)
        Me.txtresult.Multiline = True
        Me.txtresult.Name = "txtresult"
        Me.txtresult.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtresult.Size = New System.Drawing.Size(504, 248)
        Me.txtresult.TabIndex = 6
        Me.txtresult.Text = ""
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(525, 385)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtresult, Me.btnClear, Me.btnTestdata2, Me.btnTestdata1, Me.btnSubmit, Me.txtSeq, Me.Label1})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(533, 419)
        Me.Name = "Form1"
        Me.Text = "RFLP picker (from www.sequence-tools.example)"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtresult As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents miAbout As System.Windows.Forms.MenuItem
    Friend WithEvents miInstructions As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTestdata2 As System.Windows.Forms.Button
    Friend WithEvents txtSeq As System.Windows.Forms.TextBox
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnTestdata1 As System.Windows.Forms.Button
End Class
