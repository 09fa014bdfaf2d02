Option Strict Off
Option Explicit On
Partial Class About
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents txtAbout As System.Windows.Forms.RichTextBox
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents cbClose As System.Windows.Forms.Button
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.cbClose = New System.Windows.Forms.Button
		Me.Panel3 = New System.Windows.Forms.Panel
		Me.Panel4 = New System.Windows.Forms.Panel
		Me.Panel5 = New System.Windows.Forms.Panel
		Me.txtAbout = New System.Windows.Forms.RichTextBox
		Me.Panel2.SuspendLayout()
		Me.Panel5.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(512, 24)
		Me.Panel1.TabIndex = 0
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.cbClose)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel2.Location = New System.Drawing.Point(0, 386)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(512, 48)
		Me.Panel2.TabIndex = 1
		'
		'cbClose
		'
		Me.cbClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cbClose.Location = New System.Drawing.Point(219, 12)
		Me.cbClose.Name = "cbClose"
		Me.cbClose.TabIndex = 0
		Me.cbClose.Text = "Close"
		'
		'Panel3
		'
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
		Me.Panel3.Location = New System.Drawing.Point(0, 24)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(24, 362)
		Me.Panel3.TabIndex = 2
		'
		'Panel4
		'
		Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
		Me.Panel4.Location = New System.Drawing.Point(488, 24)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(24, 362)
		Me.Panel4.TabIndex = 3
		'
		'Panel5
		'
		Me.Panel5.Controls.Add(Me.txtAbout)
		Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel5.Location = New System.Drawing.Point(24, 24)
		Me.Panel5.Name = "Panel5"
		Me.Panel5.Size = New System.Drawing.Size(464, 362)
		Me.Panel5.TabIndex = 4
		'
		'txtAbout
		'
		Me.txtAbout.AutoSize = True
		Me.txtAbout.BackColor = System.Drawing.SystemColors.Control
		Me.txtAbout.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtAbout.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtAbout.Location = New System.Drawing.Point(0, 0)
		Me.txtAbout.Name = "txtAbout"
		Me.txtAbout.ReadOnly = True
		Me.txtAbout.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
		Me.txtAbout.ShowSelectionMargin = True
		Me.txtAbout.Size = New System.Drawing.Size(464, 362)
		Me.txtAbout.TabIndex = 1
		Me.txtAbout.TabStop = False
		Me.txtAbout.Text = ""
		'
		'About
		'
		Me.AcceptButton = Me.cbClose
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cbClose
		Me.ClientSize = New System.Drawing.Size(512, 434)
		Me.Controls.Add(Me.Panel5)
		Me.Controls.Add(Me.Panel4)
		Me.Controls.Add(Me.Panel3)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.MinimizeBox = False
		Me.Name = "About"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "About [Contoso] OCRTools Examples"
		Me.Panel2.ResumeLayout(False)
		Me.Panel5.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
