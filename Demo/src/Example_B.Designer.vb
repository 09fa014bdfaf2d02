Option Strict On

Partial Public Class Example_B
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
    Friend WithEvents cbProcessSelection As System.Windows.Forms.Button
    Friend WithEvents cbProcessFile As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Fiocr1 As FIOCR.FIOCR
    Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
    Friend WithEvents pbImageFile As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTextResults As System.Windows.Forms.Panel
    Friend WithEvents pbTextResults As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Example_B))
        Me.pnlToolbar = New System.Windows.Forms.Panel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.cbProcessSelection = New System.Windows.Forms.Button
        Me.cbProcessFile = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.Fiocr1 = New FIOCR.FIOCR(Me.components)
        Me.pbImageFile = New System.Windows.Forms.PictureBox
        Me.pnlTextResults = New System.Windows.Forms.Panel
        Me.pbTextResults = New System.Windows.Forms.PictureBox
        Me.pnlToolbar.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Sunken
        Me.StatusBarPanel1.Text = "Demo Version"
        Me.StatusBarPanel1.Width = 86
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Text = "Use Mouse to select or lasso an area of the document to analyze, then Click Proce" & _
        "ss.  Text results will display on the right."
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
        Me.Fiocr1.Despeckle = 1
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
        'pnlTextResults
        '
        Me.pnlTextResults.AutoScroll = True
        Me.pnlTextResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTextResults.Controls.Add(Me.pbTextResults)
        Me.pnlTextResults.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTextResults.Location = New System.Drawing.Point(364, 68)
        Me.pnlTextResults.Name = "pnlTextResults"
        Me.pnlTextResults.Size = New System.Drawing.Size(388, 456)
        Me.pnlTextResults.TabIndex = 15
        '
        'pbTextResults
        '
        Me.pbTextResults.Location = New System.Drawing.Point(8, 4)
        Me.pbTextResults.Name = "pbTextResults"
        Me.pbTextResults.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbTextResults.TabIndex = 0
        Me.pbTextResults.TabStop = False
        '
        'Example_B
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(752, 546)
        Me.Controls.Add(Me.pnlTextResults)
        Me.Controls.Add(Me.pbImageFile)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Name = "Example_B"
        Me.Text = "Example_B: Simple Multi-Threaded"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlToolbar.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTextResults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
