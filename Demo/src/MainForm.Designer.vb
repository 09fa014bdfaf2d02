Option Strict On

Partial Class MainForm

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
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents cbExampleMenu As System.Windows.Forms.Button
    Friend WithEvents cbHelp As System.Windows.Forms.Button
    Friend WithEvents mnuExampleA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExampleB As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExampleC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExampleD As System.Windows.Forms.MenuItem
    Friend WithEvents cbBuyNow As System.Windows.Forms.Button
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBuyNow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExampleE As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExampleF As System.Windows.Forms.MenuItem
    Friend WithEvents cbGuide As System.Windows.Forms.Button
    Friend WithEvents mnuGuide As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.cbExampleMenu = New System.Windows.Forms.Button
        Me.cbHelp = New System.Windows.Forms.Button
        Me.cbBuyNow = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuExampleA = New System.Windows.Forms.MenuItem
        Me.mnuExampleB = New System.Windows.Forms.MenuItem
        Me.mnuExampleC = New System.Windows.Forms.MenuItem
        Me.mnuExampleD = New System.Windows.Forms.MenuItem
        Me.mnuExampleE = New System.Windows.Forms.MenuItem
        Me.mnuExampleF = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.mnuGuide = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuBuyNow = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.cbGuide = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(764, 42)
        Me.ToolBar1.TabIndex = 1
        '
        'cbExampleMenu
        '
        Me.cbExampleMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbExampleMenu.Location = New System.Drawing.Point(4, 8)
        Me.cbExampleMenu.Name = "cbExampleMenu"
        Me.cbExampleMenu.Size = New System.Drawing.Size(148, 23)
        Me.cbExampleMenu.TabIndex = 2
        Me.cbExampleMenu.Text = "Examples"
        '
        'cbHelp
        '
        Me.cbHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHelp.Location = New System.Drawing.Point(308, 8)
        Me.cbHelp.Name = "cbHelp"
        Me.cbHelp.Size = New System.Drawing.Size(148, 23)
        Me.cbHelp.TabIndex = 5
        Me.cbHelp.Text = "Programmers Reference"
        '
        'cbBuyNow
        '
        Me.cbBuyNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBuyNow.ForeColor = System.Drawing.Color.Red
        Me.cbBuyNow.Location = New System.Drawing.Point(460, 8)
        Me.cbBuyNow.Name = "cbBuyNow"
        Me.cbBuyNow.Size = New System.Drawing.Size(148, 23)
        Me.cbBuyNow.TabIndex = 6
        Me.cbBuyNow.Text = "Buy Now"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem3, Me.MenuItem12})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem10, Me.mnuExit})
        Me.MenuItem1.Text = "File"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 0
        Me.MenuItem10.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 1
        Me.mnuExit.Text = "Exit"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExampleA, Me.mnuExampleB, Me.mnuExampleC, Me.mnuExampleD, Me.mnuExampleE, Me.mnuExampleF})
        Me.MenuItem3.Text = "View"
        '
        'mnuExampleA
        '
        Me.mnuExampleA.Index = 0
        Me.mnuExampleA.Text = "Example A"
        '
        'mnuExampleB
        '
        Me.mnuExampleB.Index = 1
        Me.mnuExampleB.Text = "Example B"
        '
        'mnuExampleC
        '
        Me.mnuExampleC.Index = 2
        Me.mnuExampleC.Text = "Example C"
        '
        'mnuExampleD
        '
        Me.mnuExampleD.Index = 3
        Me.mnuExampleD.Text = "Example D"
        '
        'mnuExampleE
        '
        Me.mnuExampleE.Index = 4
        Me.mnuExampleE.Text = "Example E"
        '
        'mnuExampleF
        '
        Me.mnuExampleF.Index = 5
        Me.mnuExampleF.Text = "Example F"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 2
        Me.MenuItem12.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGuide, Me.mnuHelp, Me.mnuBuyNow, Me.mnuAbout})
        Me.MenuItem12.Text = "Help"
        '
        'mnuGuide
        '
        Me.mnuGuide.Index = 0
        Me.mnuGuide.Text = "Developers Guide"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 1
        Me.mnuHelp.Text = "Programmers Reference"
        '
        'mnuBuyNow
        '
        Me.mnuBuyNow.Index = 2
        Me.mnuBuyNow.Text = "Buy Now"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.Text = "About"
        '
        'cbGuide
        '
        Me.cbGuide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGuide.Location = New System.Drawing.Point(156, 8)
        Me.cbGuide.Name = "cbGuide"
        Me.cbGuide.Size = New System.Drawing.Size(148, 23)
        Me.cbGuide.TabIndex = 8
        Me.cbGuide.Text = "Developers Guide"
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(764, 585)
        Me.Controls.Add(Me.cbGuide)
        Me.Controls.Add(Me.cbBuyNow)
        Me.Controls.Add(Me.cbHelp)
        Me.Controls.Add(Me.cbExampleMenu)
        Me.Controls.Add(Me.ToolBar1)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OCR Tools"
        Me.ResumeLayout(False)

    End Sub

End Class
