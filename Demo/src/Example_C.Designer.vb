Partial Class Example_C
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbProcessSelection As System.Windows.Forms.Button
    Friend WithEvents cbProcessFile As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Fiocr1 As FIOCR.FIOCR
    Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
    Friend WithEvents pbImageFile As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlTextResults As System.Windows.Forms.Panel
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents pbTextResults As System.Windows.Forms.PictureBox
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Example_C))
        Me.pnlToolbar = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cbProcessSelection = New System.Windows.Forms.Button()
        Me.cbProcessFile = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.Fiocr1 = New FIOCR.FIOCR(Me.components)
        Me.pbImageFile = New System.Windows.Forms.PictureBox()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlTextResults = New System.Windows.Forms.Panel()
        Me.pbTextResults = New System.Windows.Forms.PictureBox()
        Me.pnlToolbar.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.pnlTextResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlToolbar
        '
        Me.pnlToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.pnlToolbar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlToolbar.Controls.Add(Me.ProgressBar1)
        Me.pnlToolbar.Controls.Add(Me.cbProcessSelection)
        Me.pnlToolbar.Controls.Add(Me.cbProcessFile)
        Me.pnlToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolbar.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolbar.Name = "pnlToolbar"
        Me.pnlToolbar.Size = New System.Drawing.Size(752, 68)
        Me.pnlToolbar.TabIndex = 9
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 36)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(540, 23)
        Me.ProgressBar1.TabIndex = 4
        '
        'cbProcessSelection
        '
        Me.cbProcessSelection.BackColor = System.Drawing.SystemColors.Control
        Me.cbProcessSelection.Location = New System.Drawing.Point(8, 8)
        Me.cbProcessSelection.Name = "cbProcessSelection"
        Me.cbProcessSelection.Size = New System.Drawing.Size(112, 23)
        Me.cbProcessSelection.TabIndex = 2
        Me.cbProcessSelection.Text = "Process Selection"
        '
        'cbProcessFile
        '
        Me.cbProcessFile.BackColor = System.Drawing.SystemColors.Control
        Me.cbProcessFile.Location = New System.Drawing.Point(124, 8)
        Me.cbProcessFile.Name = "cbProcessFile"
        Me.cbProcessFile.Size = New System.Drawing.Size(108, 23)
        Me.cbProcessFile.TabIndex = 3
        Me.cbProcessFile.Text = "Process Entire File"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 524)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(752, 22)
        Me.StatusBar1.TabIndex = 13
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.StatusBarPanel1.Text = "Demo Version"
        Me.StatusBarPanel1.Width = 86
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Text = "Use Mouse to select or lasso an area of the document to analyze, then Click Proc" & _
        "ess.  Text results will display on the right."
        Me.StatusBarPanel2.Width = 650
        '
        'Fiocr1
        '
        Me.Fiocr1.Abort = False
        Me.Fiocr1.AnalyzeLowerCaseCharacters = True
        Me.Fiocr1.AnalyzeNumericCharacters = True
        Me.Fiocr1.AnalyzeSpecialCharacters = True
        Me.Fiocr1.BitmapImage = CType(resources.GetObject("Fiocr1.BitmapImage"), System.Drawing.Bitmap)
        Me.Fiocr1.BitmapImageFile = ""
        Me.Fiocr1.Brightness = 7
        Me.Fiocr1.Deskew = True
        Me.Fiocr1.Despeckle = FIOCR.ePixelDimension.d1pix
        Me.Fiocr1.ExtendedPictureBox = Nothing
        Me.Fiocr1.LowerCaseCharacterFile = "LowerCaseCharacters.nn"
        Me.Fiocr1.MaximumCharacters = 5000
        Me.Fiocr1.MaximumHeight = 150
        Me.Fiocr1.MaximumSize = 10000
        Me.Fiocr1.MaximumWidth = 150
        Me.Fiocr1.NumericCharacterFile = "NumericCharacters.nn"
        Me.Fiocr1.OrderID = "Demo"
        Me.Fiocr1.ProductName = "Demo"
        Me.Fiocr1.RegistrationCodes = "Demo"
        Me.Fiocr1.RemoveHorizontal = 0
        Me.Fiocr1.RemoveVertical = 0
        Me.Fiocr1.SpecialCharacterFile = "SpecialCharacters.nn"
        Me.Fiocr1.Statistics = False
        Me.Fiocr1.UpperCaseCharacterFile = "UpperCaseCharacters.nn"
        '
        'pbImageFile
        '
        Me.pbImageFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbImageFile.Dock = System.Windows.Forms.DockStyle.Left
        Me.pbImageFile.Location = New System.Drawing.Point(0, 68)
        Me.pbImageFile.Name = "pbImageFile"
        Me.pbImageFile.Size = New System.Drawing.Size(364, 456)
        Me.pbImageFile.TabIndex = 14
        Me.pbImageFile.TabStop = False
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.PropertyGrid1)
        Me.pnlRight.Controls.Add(Me.Splitter1)
        Me.pnlRight.Controls.Add(Me.pnlTextResults)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Location = New System.Drawing.Point(364, 68)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(388, 456)
        Me.pnlRight.TabIndex = 15
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.CommandsVisibleIfAvailable = True
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.LargeButtons = False
        Me.PropertyGrid1.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.PropertyGrid1.Location = New System.Drawing.Point(0, 184)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(388, 272)
        Me.PropertyGrid1.TabIndex = 1
        Me.PropertyGrid1.Text = "PropertyGrid1"
        Me.PropertyGrid1.ViewBackColor = System.Drawing.SystemColors.Window
        Me.PropertyGrid1.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.Gray
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 176)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(388, 8)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'pnlTextResults
        '
        Me.pnlTextResults.AutoScroll = True
        Me.pnlTextResults.Controls.Add(Me.pbTextResults)
        Me.pnlTextResults.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTextResults.Location = New System.Drawing.Point(0, 0)
        Me.pnlTextResults.Name = "pnlTextResults"
        Me.pnlTextResults.Size = New System.Drawing.Size(388, 176)
        Me.pnlTextResults.TabIndex = 0
        '
        'pbTextResults
        '
        Me.pbTextResults.Location = New System.Drawing.Point(8, 8)
        Me.pbTextResults.Name = "pbTextResults"
        Me.pbTextResults.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbTextResults.TabIndex = 0
        Me.pbTextResults.TabStop = False
        '
        'Example_C
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(752, 546)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pbImageFile)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Name = "Example_C"
        Me.Text = "Example_C: Property Grid"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlToolbar.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlTextResults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
