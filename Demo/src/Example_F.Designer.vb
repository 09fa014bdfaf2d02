Partial Class Example_F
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
    Friend WithEvents cbAbort As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cbZoomOut As System.Windows.Forms.Button
    Friend WithEvents cbGetFile As System.Windows.Forms.Button
    Friend WithEvents cbZoomIn As System.Windows.Forms.Button
    Friend WithEvents cbProcess As System.Windows.Forms.Button
    Friend WithEvents cbOriginalSize As System.Windows.Forms.Button
    Friend WithEvents cbAutoScale As System.Windows.Forms.Button
    Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents pnlTopLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlTopRight As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlDocument As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents pnlCharacters As System.Windows.Forms.Panel
    Friend WithEvents pnlReduced As System.Windows.Forms.Panel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents pnlOriginal As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtReduced As System.Windows.Forms.RichTextBox
    Friend WithEvents txtOriginal As System.Windows.Forms.RichTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents splTop As System.Windows.Forms.Splitter
    Friend WithEvents splCenter As System.Windows.Forms.Splitter
    Friend WithEvents splBottom As System.Windows.Forms.Splitter
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlBottomLeft As System.Windows.Forms.Panel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Fiocr1 As FIOCR.FIOCR
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Example_F))
        Me.pnlToolbar = New System.Windows.Forms.Panel
        Me.cbAbort = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.cbZoomOut = New System.Windows.Forms.Button
        Me.cbGetFile = New System.Windows.Forms.Button
        Me.cbZoomIn = New System.Windows.Forms.Button
        Me.cbProcess = New System.Windows.Forms.Button
        Me.cbOriginalSize = New System.Windows.Forms.Button
        Me.cbAutoScale = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlTopRight = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.splTop = New System.Windows.Forms.Splitter
        Me.pnlTopLeft = New System.Windows.Forms.Panel
        Me.pnlDocument = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.splCenter = New System.Windows.Forms.Splitter
        Me.pnlBottomLeft = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Label3 = New System.Windows.Forms.Label
        Me.splBottom = New System.Windows.Forms.Splitter
        Me.pnlCharacters = New System.Windows.Forms.Panel
        Me.pnlOriginal = New System.Windows.Forms.Panel
        Me.txtOriginal = New System.Windows.Forms.RichTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.pnlReduced = New System.Windows.Forms.Panel
        Me.txtReduced = New System.Windows.Forms.RichTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Fiocr1 = New FIOCR.FIOCR(Me.components)
        Me.pnlToolbar.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlTopRight.SuspendLayout()
        Me.pnlTopLeft.SuspendLayout()
        Me.pnlDocument.SuspendLayout()
        Me.pnlBottomLeft.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlCharacters.SuspendLayout()
        Me.pnlOriginal.SuspendLayout()
        Me.pnlReduced.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlToolbar
        '
        Me.pnlToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.pnlToolbar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlToolbar.Controls.Add(Me.cbAbort)
        Me.pnlToolbar.Controls.Add(Me.ProgressBar1)
        Me.pnlToolbar.Controls.Add(Me.cbZoomOut)
        Me.pnlToolbar.Controls.Add(Me.cbGetFile)
        Me.pnlToolbar.Controls.Add(Me.cbZoomIn)
        Me.pnlToolbar.Controls.Add(Me.cbProcess)
        Me.pnlToolbar.Controls.Add(Me.cbOriginalSize)
        Me.pnlToolbar.Controls.Add(Me.cbAutoScale)
        Me.pnlToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolbar.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolbar.Name = "pnlToolbar"
        Me.pnlToolbar.Size = New System.Drawing.Size(752, 68)
        Me.pnlToolbar.TabIndex = 9
        '
        'cbAbort
        '
        Me.cbAbort.BackColor = System.Drawing.SystemColors.Control
        Me.cbAbort.Enabled = False
        Me.cbAbort.Location = New System.Drawing.Point(168, 8)
        Me.cbAbort.Name = "cbAbort"
        Me.cbAbort.TabIndex = 4
        Me.cbAbort.Text = "Abort"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 36)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(588, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'cbZoomOut
        '
        Me.cbZoomOut.BackColor = System.Drawing.SystemColors.Control
        Me.cbZoomOut.Location = New System.Drawing.Point(516, 8)
        Me.cbZoomOut.Name = "cbZoomOut"
        Me.cbZoomOut.Size = New System.Drawing.Size(80, 23)
        Me.cbZoomOut.TabIndex = 8
        Me.cbZoomOut.Text = "Zoom Out"
        '
        'cbGetFile
        '
        Me.cbGetFile.BackColor = System.Drawing.SystemColors.Control
        Me.cbGetFile.Location = New System.Drawing.Point(8, 8)
        Me.cbGetFile.Name = "cbGetFile"
        Me.cbGetFile.TabIndex = 2
        Me.cbGetFile.Text = "Get File"
        '
        'cbZoomIn
        '
        Me.cbZoomIn.BackColor = System.Drawing.SystemColors.Control
        Me.cbZoomIn.Location = New System.Drawing.Point(432, 8)
        Me.cbZoomIn.Name = "cbZoomIn"
        Me.cbZoomIn.Size = New System.Drawing.Size(80, 23)
        Me.cbZoomIn.TabIndex = 7
        Me.cbZoomIn.Text = "Zoom In"
        '
        'cbProcess
        '
        Me.cbProcess.BackColor = System.Drawing.SystemColors.Control
        Me.cbProcess.Location = New System.Drawing.Point(88, 8)
        Me.cbProcess.Name = "cbProcess"
        Me.cbProcess.TabIndex = 3
        Me.cbProcess.Text = "Process"
        '
        'cbOriginalSize
        '
        Me.cbOriginalSize.BackColor = System.Drawing.SystemColors.Control
        Me.cbOriginalSize.Location = New System.Drawing.Point(264, 8)
        Me.cbOriginalSize.Name = "cbOriginalSize"
        Me.cbOriginalSize.Size = New System.Drawing.Size(80, 23)
        Me.cbOriginalSize.TabIndex = 5
        Me.cbOriginalSize.Text = "Original Size"
        '
        'cbAutoScale
        '
        Me.cbAutoScale.BackColor = System.Drawing.SystemColors.Control
        Me.cbAutoScale.Location = New System.Drawing.Point(348, 8)
        Me.cbAutoScale.Name = "cbAutoScale"
        Me.cbAutoScale.Size = New System.Drawing.Size(80, 23)
        Me.cbAutoScale.TabIndex = 6
        Me.cbAutoScale.Text = "AutoScale"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 524)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(752, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 13
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.StatusBarPanel1.Text = "Demo Version"
        Me.StatusBarPanel1.Width = 86
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel3.Text = "Use Mouse to select or lasso an area of the document to analyze, then Click Proce" & _
        "ss.  Text results will display on the right."
        Me.StatusBarPanel3.Width = 666
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pnlTopRight)
        Me.pnlTop.Controls.Add(Me.splTop)
        Me.pnlTop.Controls.Add(Me.pnlTopLeft)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 68)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(752, 196)
        Me.pnlTop.TabIndex = 14
        '
        'pnlTopRight
        '
        Me.pnlTopRight.AutoScroll = True
        Me.pnlTopRight.Controls.Add(Me.PictureBox2)
        Me.pnlTopRight.Controls.Add(Me.Label2)
        Me.pnlTopRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTopRight.Location = New System.Drawing.Point(360, 0)
        Me.pnlTopRight.Name = "pnlTopRight"
        Me.pnlTopRight.Size = New System.Drawing.Size(392, 196)
        Me.pnlTopRight.TabIndex = 2
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(4, 24)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(392, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Processed Text Results"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splTop
        '
        Me.splTop.BackColor = System.Drawing.SystemColors.ControlDark
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.splTop.Location = New System.Drawing.Point(352, 0)
        Me.splTop.Name = "splTop"
        Me.splTop.Size = New System.Drawing.Size(8, 196)
        Me.splTop.TabIndex = 1
        Me.splTop.TabStop = False
        '
        'pnlTopLeft
        '
        Me.pnlTopLeft.Controls.Add(Me.pnlDocument)
        Me.pnlTopLeft.Controls.Add(Me.Label1)
        Me.pnlTopLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTopLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopLeft.Name = "pnlTopLeft"
        Me.pnlTopLeft.Size = New System.Drawing.Size(352, 196)
        Me.pnlTopLeft.TabIndex = 0
        '
        'pnlDocument
        '
        Me.pnlDocument.AutoScroll = True
        Me.pnlDocument.Controls.Add(Me.PictureBox1)
        Me.pnlDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDocument.Location = New System.Drawing.Point(0, 23)
        Me.pnlDocument.Name = "pnlDocument"
        Me.pnlDocument.Size = New System.Drawing.Size(352, 173)
        Me.pnlDocument.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bitmap Image"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splCenter
        '
        Me.splCenter.BackColor = System.Drawing.SystemColors.ControlDark
        Me.splCenter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.splCenter.Dock = System.Windows.Forms.DockStyle.Top
        Me.splCenter.Location = New System.Drawing.Point(0, 264)
        Me.splCenter.Name = "splCenter"
        Me.splCenter.Size = New System.Drawing.Size(752, 8)
        Me.splCenter.TabIndex = 15
        Me.splCenter.TabStop = False
        '
        'pnlBottomLeft
        '
        Me.pnlBottomLeft.Controls.Add(Me.pnlBottom)
        Me.pnlBottomLeft.Controls.Add(Me.Label3)
        Me.pnlBottomLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBottomLeft.Location = New System.Drawing.Point(0, 272)
        Me.pnlBottomLeft.Name = "pnlBottomLeft"
        Me.pnlBottomLeft.Size = New System.Drawing.Size(352, 252)
        Me.pnlBottomLeft.TabIndex = 16
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.ListView1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(0, 23)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(352, 229)
        Me.pnlBottom.TabIndex = 17
        '
        'ListView1
        '
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(352, 229)
        Me.ListView1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(352, 23)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Itemized List"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splBottom
        '
        Me.splBottom.BackColor = System.Drawing.SystemColors.ControlDark
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.splBottom.Location = New System.Drawing.Point(352, 272)
        Me.splBottom.Name = "splBottom"
        Me.splBottom.Size = New System.Drawing.Size(8, 252)
        Me.splBottom.TabIndex = 18
        Me.splBottom.TabStop = False
        '
        'pnlCharacters
        '
        Me.pnlCharacters.Controls.Add(Me.pnlOriginal)
        Me.pnlCharacters.Controls.Add(Me.Splitter4)
        Me.pnlCharacters.Controls.Add(Me.pnlReduced)
        Me.pnlCharacters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCharacters.Location = New System.Drawing.Point(360, 272)
        Me.pnlCharacters.Name = "pnlCharacters"
        Me.pnlCharacters.Size = New System.Drawing.Size(392, 252)
        Me.pnlCharacters.TabIndex = 20
        '
        'pnlOriginal
        '
        Me.pnlOriginal.Controls.Add(Me.txtOriginal)
        Me.pnlOriginal.Controls.Add(Me.Label5)
        Me.pnlOriginal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOriginal.Location = New System.Drawing.Point(208, 0)
        Me.pnlOriginal.Name = "pnlOriginal"
        Me.pnlOriginal.Size = New System.Drawing.Size(184, 252)
        Me.pnlOriginal.TabIndex = 2
        '
        'txtOriginal
        '
        Me.txtOriginal.AutoSize = True
        Me.txtOriginal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOriginal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOriginal.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOriginal.Location = New System.Drawing.Point(0, 23)
        Me.txtOriginal.Name = "txtOriginal"
        Me.txtOriginal.Size = New System.Drawing.Size(184, 229)
        Me.txtOriginal.TabIndex = 1
        Me.txtOriginal.Text = ""
        Me.txtOriginal.WordWrap = False
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(184, 23)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Original Character"
        '
        'Splitter4
        '
        Me.Splitter4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter4.Location = New System.Drawing.Point(200, 0)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(8, 252)
        Me.Splitter4.TabIndex = 1
        Me.Splitter4.TabStop = False
        '
        'pnlReduced
        '
        Me.pnlReduced.Controls.Add(Me.txtReduced)
        Me.pnlReduced.Controls.Add(Me.Label4)
        Me.pnlReduced.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlReduced.Location = New System.Drawing.Point(0, 0)
        Me.pnlReduced.Name = "pnlReduced"
        Me.pnlReduced.Size = New System.Drawing.Size(200, 252)
        Me.pnlReduced.TabIndex = 0
        '
        'txtReduced
        '
        Me.txtReduced.AutoSize = True
        Me.txtReduced.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReduced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReduced.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReduced.Location = New System.Drawing.Point(0, 23)
        Me.txtReduced.Name = "txtReduced"
        Me.txtReduced.Size = New System.Drawing.Size(200, 229)
        Me.txtReduced.TabIndex = 1
        Me.txtReduced.Text = ""
        Me.txtReduced.WordWrap = False
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Reduced Character"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "tif files (*.tif)|*.tif|bmp files (*.bmp)|*.bmp|jpeg files (*.jpeg)|*.jpeg|jpg fil" & _
        "es (*.jpg)|*.jpg|gif files (*.gif)|*.gif|All files (*.*)|*.*"
        Me.OpenFileDialog1.InitialDirectory = "."
        Me.OpenFileDialog1.RestoreDirectory = True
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
        'Example_F
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(752, 546)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlCharacters)
        Me.Controls.Add(Me.splBottom)
        Me.Controls.Add(Me.pnlBottomLeft)
        Me.Controls.Add(Me.splCenter)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.pnlToolbar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Example_F"
        Me.Text = "Example F: Display Characters"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlToolbar.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTopRight.ResumeLayout(False)
        Me.pnlTopLeft.ResumeLayout(False)
        Me.pnlDocument.ResumeLayout(False)
        Me.pnlBottomLeft.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlCharacters.ResumeLayout(False)
        Me.pnlOriginal.ResumeLayout(False)
        Me.pnlReduced.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
