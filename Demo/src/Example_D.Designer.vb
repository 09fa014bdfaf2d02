Partial Public Class Example_D
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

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
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents pnlLeft As System.Windows.Forms.Panel
	Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
	Friend WithEvents pnlRight As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents pnlResults As System.Windows.Forms.Panel
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
	Friend WithEvents pnlDocument As System.Windows.Forms.Panel
	Friend WithEvents cbZoomIn As System.Windows.Forms.Button
	Friend WithEvents cbZoomOut As System.Windows.Forms.Button
	Friend WithEvents cbProcess As System.Windows.Forms.Button
	Friend WithEvents cbOriginalSize As System.Windows.Forms.Button
	Friend WithEvents cbAutoScale As System.Windows.Forms.Button
	Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
	Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
	Friend WithEvents cbGetFile As System.Windows.Forms.Button
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents cbAbort As System.Windows.Forms.Button
	Friend WithEvents Fiocr1 As FIOCR.FIOCR

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Example_D))
		Me.cbZoomIn = New System.Windows.Forms.Button
		Me.cbZoomOut = New System.Windows.Forms.Button
		Me.cbGetFile = New System.Windows.Forms.Button
		Me.cbProcess = New System.Windows.Forms.Button
		Me.cbOriginalSize = New System.Windows.Forms.Button
		Me.cbAutoScale = New System.Windows.Forms.Button
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.cbAbort = New System.Windows.Forms.Button
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
		Me.pnlLeft = New System.Windows.Forms.Panel
		Me.pnlDocument = New System.Windows.Forms.Panel
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Splitter1 = New System.Windows.Forms.Splitter
		Me.pnlRight = New System.Windows.Forms.Panel
		Me.pnlResults = New System.Windows.Forms.Panel
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.Fiocr1 = New FIOCR.FIOCR(Me.components)
		Me.Panel1.SuspendLayout()
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlLeft.SuspendLayout()
		Me.pnlDocument.SuspendLayout()
		Me.pnlRight.SuspendLayout()
		Me.pnlResults.SuspendLayout()
		Me.SuspendLayout()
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
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.SystemColors.Control
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel1.Controls.Add(Me.cbAbort)
		Me.Panel1.Controls.Add(Me.ProgressBar1)
		Me.Panel1.Controls.Add(Me.cbZoomOut)
		Me.Panel1.Controls.Add(Me.cbGetFile)
		Me.Panel1.Controls.Add(Me.cbZoomIn)
		Me.Panel1.Controls.Add(Me.cbProcess)
		Me.Panel1.Controls.Add(Me.cbOriginalSize)
		Me.Panel1.Controls.Add(Me.cbAutoScale)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(752, 68)
		Me.Panel1.TabIndex = 8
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
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 524)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(752, 22)
		Me.StatusBar1.TabIndex = 9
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
		Me.StatusBarPanel2.Text = "Use Mouse to select or lasso an area of the document to analyze, then Click Proces" & _
		"s.  Text results will display on the right."
		Me.StatusBarPanel2.Width = 650
		'
		'pnlLeft
		'
		Me.pnlLeft.Controls.Add(Me.pnlDocument)
		Me.pnlLeft.Controls.Add(Me.Label1)
		Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnlLeft.Location = New System.Drawing.Point(0, 68)
		Me.pnlLeft.Name = "pnlLeft"
		Me.pnlLeft.Size = New System.Drawing.Size(280, 456)
		Me.pnlLeft.TabIndex = 10
		'
		'pnlDocument
		'
		Me.pnlDocument.AutoScroll = True
		Me.pnlDocument.Controls.Add(Me.PictureBox1)
		Me.pnlDocument.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlDocument.Location = New System.Drawing.Point(0, 23)
		Me.pnlDocument.Name = "pnlDocument"
		Me.pnlDocument.Size = New System.Drawing.Size(280, 433)
		Me.pnlDocument.TabIndex = 1
		'
		'PictureBox1
		'
		Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
		Me.Label1.Size = New System.Drawing.Size(280, 23)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Bitmap Image"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Splitter1
		'
		Me.Splitter1.BackColor = System.Drawing.SystemColors.ControlDark
		Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Splitter1.Location = New System.Drawing.Point(280, 68)
		Me.Splitter1.Name = "Splitter1"
		Me.Splitter1.Size = New System.Drawing.Size(8, 456)
		Me.Splitter1.TabIndex = 11
		Me.Splitter1.TabStop = False
		'
		'pnlRight
		'
		Me.pnlRight.Controls.Add(Me.pnlResults)
		Me.pnlRight.Controls.Add(Me.Label2)
		Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlRight.Location = New System.Drawing.Point(288, 68)
		Me.pnlRight.Name = "pnlRight"
		Me.pnlRight.Size = New System.Drawing.Size(464, 456)
		Me.pnlRight.TabIndex = 12
		'
		'pnlResults
		'
		Me.pnlResults.AutoScroll = True
		Me.pnlResults.Controls.Add(Me.PictureBox2)
		Me.pnlResults.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlResults.Location = New System.Drawing.Point(0, 23)
		Me.pnlResults.Name = "pnlResults"
		Me.pnlResults.Size = New System.Drawing.Size(464, 433)
		Me.pnlResults.TabIndex = 1
		'
		'PictureBox2
		'
		Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.PictureBox2.TabIndex = 0
		Me.PictureBox2.TabStop = False
		'
		'Label2
		'
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(0, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(464, 23)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Processed Text Results"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
		'Example_D
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(752, 546)
		Me.ControlBox = False
		Me.Controls.Add(Me.pnlRight)
		Me.Controls.Add(Me.Splitter1)
		Me.Controls.Add(Me.pnlLeft)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.Panel1)
		Me.Name = "Example_D"
		Me.Text = "Example D: Advanced Example"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.Panel1.ResumeLayout(False)
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlLeft.ResumeLayout(False)
		Me.pnlDocument.ResumeLayout(False)
		Me.pnlRight.ResumeLayout(False)
		Me.pnlResults.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region
End Class
