' Displays an image in the Fiocr1 component, runs its processing on a background thread and shows
' the results. On load, PictureBox1 is attached to Fiocr1 and the default file is shown; cbGetFile
' replaces that file. cbProcess copies the shown image into BitmapImage, starts the thread and
' polls it until it ends, while cbAbort stops the same thread through myThread. Resize, splitter
' and scale buttons refit the image to pnlDocument.
Imports FIOCR


Partial Public Class Example_D
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	''' <summary>
	''' Shared by cbProcess and cbAbort; it stays Nothing until Process is first clicked.
	''' </summary>
	Private myThread As System.Threading.Thread
	Private myFileName As String = "Sample1.TIF"

	Private Sub Example_D_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' This runs first because every later image call on this form goes through
		' Fiocr1.PictureBox.
		Me.Fiocr1.ExtendedPictureBox = Me.PictureBox1
		Fiocr1.PictureBox.LoadPictureBox(myFileName)
		ResizePictureBox()
	End Sub


	Private Sub cbProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProcess.Click
		Try
			' DoEvents in the loop below still handles clicks, so disabling Process stops a second
			' run from starting mid-run.
			cbProcess.Enabled = False
			cbAbort.Enabled = True

			' Processing works on a copy of the shown image, not on the displayed one.
			Me.Fiocr1.BitmapImage = Me.Fiocr1.PictureBox.Copy()
			myThread = Fiocr1.Process_Start()

			' Keep the user interface active, while the thread is processing.
			' NOTE (your production application code should include a timeout function or an ABORT button)
			While myThread.IsAlive
				' This lets Abort clicks and repaints through while the loop polls the thread.
				Application.DoEvents()
				' Monitor progress
				ProgressBar1.Value = Fiocr1.Progress
				Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			End While
			' Thread failures surface through this flag, not as exceptions caught here.
			If Fiocr1.ThreadError Then
				MsgBox(Fiocr1.ThreadErrorMessage)
				Return
			End If

			PictureBox2.Image = Fiocr1.DemoResults

			If Fiocr1.Count = 0 Then
				MsgBox("Nothing selected. Select text with your mouse, and click Process")
				Return
			End If
			MsgBox(Fiocr1.ToString)

		Catch ex As Exception
			MsgBox(ex.Message)
		Finally
			' Finally also runs after each Return above, so the buttons are always reset.
			cbProcess.Enabled = True
			cbAbort.Enabled = False
			Cursor.Current = System.Windows.Forms.Cursors.Arrow
		End Try

	End Sub

	Private Sub cbAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAbort.Click
		Try
			' Any exception from aborting is ignored, and the buttons reset anyway.
			Fiocr1.Process_Abort(myThread)
		Catch ex As Exception
		Finally
			cbProcess.Enabled = True
			cbAbort.Enabled = False
			Cursor.Current = System.Windows.Forms.Cursors.Arrow
		End Try
	End Sub


	Private Sub cbGetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGetFile.Click

		Try
			If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
				Me.Fiocr1.PictureBox.LoadPictureBox(OpenFileDialog1.FileName)
				' This is set only after loading succeeds, so a failed load keeps the old name.
				Me.myFileName = OpenFileDialog1.FileName
				ResizePictureBox()
			End If
		Catch ex As Exception
			MsgBox("Error opening file. " & ex.Message)
		End Try
	End Sub


	Private Sub ResizePictureBox()
		If Not (Me.Fiocr1.PictureBox Is Nothing) Then
			Me.Fiocr1.PictureBox.ScaleImage(Me.pnlDocument.Width, Me.pnlDocument.Height)
		End If
	End Sub

	Private Sub Example_D_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		Me.WindowState = FormWindowState.Maximized
		' For example, with a form width of 1000 and a splitter of 3, each panel is CInt(500 - 3)
		' = 497.
		Me.pnlLeft.Width = CInt(0.5 * Me.Width - Me.Splitter1.Width)
		Me.pnlRight.Width = CInt(0.5 * Me.Width - Me.Splitter1.Width)

		Me.ResizePictureBox()
	End Sub

	Private Sub Splitter1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
		ResizePictureBox()
	End Sub

	Private Sub cbOriginalSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOriginalSize.Click
		Me.Fiocr1.PictureBox.ScaleImageOriginalSize()
	End Sub

	Private Sub cbAutoScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAutoScale.Click
		Me.Fiocr1.PictureBox.ScaleImage(Me.pnlDocument.Width, Me.pnlDocument.Height)
	End Sub

	Private Sub cbZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoomIn.Click
		Me.Fiocr1.PictureBox.Zoom(200)
	End Sub

	Private Sub cbZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoomOut.Click
		Me.Fiocr1.PictureBox.Zoom(-200)
	End Sub
End Class
