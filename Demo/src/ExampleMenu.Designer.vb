Partial Class ExampleMenu
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents cbExampleA As System.Windows.Forms.Button
	Friend WithEvents cbExampleB As System.Windows.Forms.Button
	Friend WithEvents cbExampleD As System.Windows.Forms.Button
	Friend WithEvents cbExampleC As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents txtExampleA As System.Windows.Forms.RichTextBox
    Friend WithEvents txtExampleB As System.Windows.Forms.RichTextBox
    Friend WithEvents txtExampleC As System.Windows.Forms.RichTextBox
    Friend WithEvents txtExampleD As System.Windows.Forms.RichTextBox
    Friend WithEvents txtExampleF As System.Windows.Forms.RichTextBox
    Friend WithEvents txtExampleE As System.Windows.Forms.RichTextBox
    Friend WithEvents cbExampleF As System.Windows.Forms.Button
	Friend WithEvents cbExampleE As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cbExampleA = New System.Windows.Forms.Button
        Me.cbExampleB = New System.Windows.Forms.Button
        Me.cbExampleD = New System.Windows.Forms.Button
        Me.cbExampleC = New System.Windows.Forms.Button
        Me.txtExampleA = New System.Windows.Forms.RichTextBox
        Me.txtExampleB = New System.Windows.Forms.RichTextBox
        Me.txtExampleC = New System.Windows.Forms.RichTextBox
        Me.txtExampleD = New System.Windows.Forms.RichTextBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtExampleF = New System.Windows.Forms.RichTextBox
        Me.txtExampleE = New System.Windows.Forms.RichTextBox
        Me.cbExampleF = New System.Windows.Forms.Button
        Me.cbExampleE = New System.Windows.Forms.Button
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbExampleA
        '
        Me.cbExampleA.BackColor = System.Drawing.SystemColors.Control
        Me.cbExampleA.ForeColor = System.Drawing.Color.Black
        Me.cbExampleA.Location = New System.Drawing.Point(32, 52)
        Me.cbExampleA.Name = "cbExampleA"
        Me.cbExampleA.Size = New System.Drawing.Size(104, 23)
        Me.cbExampleA.TabIndex = 0
        Me.cbExampleA.Text = "Example A"
        '
        'cbExampleB
        '
        Me.cbExampleB.BackColor = System.Drawing.SystemColors.Control
        Me.cbExampleB.ForeColor = System.Drawing.Color.Black
        Me.cbExampleB.Location = New System.Drawing.Point(32, 108)
        Me.cbExampleB.Name = "cbExampleB"
        Me.cbExampleB.Size = New System.Drawing.Size(104, 23)
        Me.cbExampleB.TabIndex = 2
        Me.cbExampleB.Text = "Example B"
        '
        'cbExampleD
        '
        Me.cbExampleD.BackColor = System.Drawing.SystemColors.Control
        Me.cbExampleD.ForeColor = System.Drawing.Color.Black
        Me.cbExampleD.Location = New System.Drawing.Point(32, 240)
        Me.cbExampleD.Name = "cbExampleD"
        Me.cbExampleD.Size = New System.Drawing.Size(104, 23)
        Me.cbExampleD.TabIndex = 6
        Me.cbExampleD.Text = "Example D"
        '
        'cbExampleC
        '
        Me.cbExampleC.BackColor = System.Drawing.SystemColors.Control
        Me.cbExampleC.ForeColor = System.Drawing.Color.Black
        Me.cbExampleC.Location = New System.Drawing.Point(32, 180)
        Me.cbExampleC.Name = "cbExampleC"
        Me.cbExampleC.Size = New System.Drawing.Size(104, 23)
        Me.cbExampleC.TabIndex = 4
        Me.cbExampleC.Text = "Example C"
        '
        'txtExampleA
        '
        Me.txtExampleA.AutoSize = True
        Me.txtExampleA.BackColor = System.Drawing.SystemColors.Control
        Me.txtExampleA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExampleA.Location = New System.Drawing.Point(144, 48)
        Me.txtExampleA.Name = "txtExampleA"
        Me.txtExampleA.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtExampleA.Size = New System.Drawing.Size(528, 40)
        Me.txtExampleA.TabIndex = 7
        Me.txtExampleA.Text = ""
        '
        'txtExampleB
        '
        Me.txtExampleB.AutoSize = True
        Me.txtExampleB.BackColor = System.Drawing.SystemColors.Control
        Me.txtExampleB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExampleB.Location = New System.Drawing.Point(144, 104)
        Me.txtExampleB.Name = "txtExampleB"
        Me.txtExampleB.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtExampleB.Size = New System.Drawing.Size(528, 60)
        Me.txtExampleB.TabIndex = 8
        Me.txtExampleB.Text = ""
        '
        'txtExampleC
        '
        Me.txtExampleC.AutoSize = True
        Me.txtExampleC.BackColor = System.Drawing.SystemColors.Control
        Me.txtExampleC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExampleC.Location = New System.Drawing.Point(144, 180)
        Me.txtExampleC.Name = "txtExampleC"
        Me.txtExampleC.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtExampleC.Size = New System.Drawing.Size(528, 48)
        Me.txtExampleC.TabIndex = 9
        Me.txtExampleC.Text = ""
        '
        'txtExampleD
        '
        Me.txtExampleD.AutoSize = True
        Me.txtExampleD.BackColor = System.Drawing.SystemColors.Control
        Me.txtExampleD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExampleD.Location = New System.Drawing.Point(144, 240)
        Me.txtExampleD.Name = "txtExampleD"
        Me.txtExampleD.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtExampleD.Size = New System.Drawing.Size(528, 36)
        Me.txtExampleD.TabIndex = 10
        Me.txtExampleD.Text = ""
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 496)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(740, 22)
        Me.StatusBar1.TabIndex = 11
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.StatusBarPanel1.Text = " Demo Version"
        Me.StatusBarPanel1.Width = 86
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Text = "EvdeLor@2006. ALL RIGHTS RESERVED."
        Me.StatusBarPanel2.Width = 638
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(28, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(532, 24)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "[samples.example]  VB.Net  source code examples"
        '
        'txtExampleF
        '
        Me.txtExampleF.AutoSize = True
        Me.txtExampleF.BackColor = System.Drawing.SystemColors.Control
        Me.txtExampleF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExampleF.Location = New System.Drawing.Point(144, 376)
        Me.txtExampleF.Name = "txtExampleF"
        Me.txtExampleF.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtExampleF.Size = New System.Drawing.Size(528, 72)
        Me.txtExampleF.TabIndex = 16
        Me.txtExampleF.Text = ""
        '
        'txtExampleE
        '
        Me.txtExampleE.AutoSize = True
        Me.txtExampleE.BackColor = System.Drawing.SystemColors.Control
        Me.txtExampleE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExampleE.Location = New System.Drawing.Point(144, 296)
        Me.txtExampleE.Name = "txtExampleE"
        Me.txtExampleE.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtExampleE.Size = New System.Drawing.Size(528, 64)
        Me.txtExampleE.TabIndex = 15
        Me.txtExampleE.Text = ""
        '
        'cbExampleF
        '
        Me.cbExampleF.BackColor = System.Drawing.SystemColors.Control
        Me.cbExampleF.ForeColor = System.Drawing.Color.Black
        Me.cbExampleF.Location = New System.Drawing.Point(32, 376)
        Me.cbExampleF.Name = "cbExampleF"
        Me.cbExampleF.Size = New System.Drawing.Size(104, 23)
        Me.cbExampleF.TabIndex = 14
        Me.cbExampleF.Text = "Example F"
        '
        'cbExampleE
        '
        Me.cbExampleE.BackColor = System.Drawing.SystemColors.Control
        Me.cbExampleE.ForeColor = System.Drawing.Color.Black
        Me.cbExampleE.Location = New System.Drawing.Point(32, 300)
        Me.cbExampleE.Name = "cbExampleE"
        Me.cbExampleE.Size = New System.Drawing.Size(104, 23)
        Me.cbExampleE.TabIndex = 13
        Me.cbExampleE.Text = "Example E"
        '
        'ExampleMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(740, 518)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtExampleF)
        Me.Controls.Add(Me.txtExampleE)
        Me.Controls.Add(Me.cbExampleF)
        Me.Controls.Add(Me.cbExampleE)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.txtExampleD)
        Me.Controls.Add(Me.txtExampleC)
        Me.Controls.Add(Me.txtExampleB)
        Me.Controls.Add(Me.txtExampleA)
        Me.Controls.Add(Me.cbExampleD)
        Me.Controls.Add(Me.cbExampleC)
        Me.Controls.Add(Me.cbExampleB)
        Me.Controls.Add(Me.cbExampleA)
        Me.Name = "ExampleMenu"
        Me.Text = "Examples Menu"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
