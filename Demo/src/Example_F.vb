Public Class Example_F

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim myThread As System.Threading.Thread
    Dim myFileName As String = "Sample1.TIF"

    Private Sub Example_F_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Fiocr1.ExtendedPictureBox = PictureBox1

        Fiocr1.PictureBox.LoadPictureBox(myFileName)
        ResizePictureBox()

    End Sub

    Private Sub cbProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProcess.Click
        Try

            'Start new thread
            cbProcess.Enabled = False
            ' Process is disabled first so DoEvents in the loop below cannot re-enter this
            ' handler. Abort is enabled before the loop so it can be clicked during processing.
            cbAbort.Enabled = True

            'Process bitmap exactly as is
            Fiocr1.BitmapImage = Fiocr1.PictureBox.Copy()
            Fiocr1.Statistics = True
            myThread = Fiocr1.Process_Start

            'This is just a simple way to update the progress bar while the other thread is running
            'Normally, you could do other things here.
            While myThread.IsAlive

                ' DoEvents keeps the form painting and lets the Abort click be handled while this
                ' handler waits on the processing thread.
                System.Windows.Forms.Application.DoEvents()
                ProgressBar1.Value = Fiocr1.Progress
                ' Cursor.Current reverts when messages are processed, so it is set again on each
                ' pass.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            End While

            'Display any errors that occured during processing
            If Fiocr1.ThreadError Then
                MsgBox(Fiocr1.ThreadErrorMessage)
                Exit Sub
            End If


            PictureBox2.Image = Fiocr1.DemoResults

            If Fiocr1.Count = 0 Then
                MsgBox("Nothing selected. Select text with your mouse, and click Process")
                Exit Sub
            End If

            'Set the ListView1 property to a listbox control on your form. 
            'Here we are using ListView1
            Fiocr1.SetListView(ListView1)
            ListView1.Focus()
            ListView1.Items(0).Selected = True
            ' Selecting an item in code does not raise Click or KeyUp, so the sample boxes are
            ' filled explicitly.
            IndexChange()
            MsgBox(Fiocr1.ToString)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Finally also runs on the Exit Sub paths, so buttons and cursor are restored after
            ' errors and empty results.
            Fiocr1.Statistics = False
            cbProcess.Enabled = True
            cbAbort.Enabled = False
            Cursor.Current = Cursors.Arrow

        End Try
    End Sub

    Private Sub cbAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAbort.Click

        'You can use the Process_Abort method to terminate the processing thread immediately.
        'The thread variable myThread is returned by the Process_Start method, and passed
        'in as an argument to the Process_Abort method in order to stop processing.

        Try
            ' Any exception here is ignored, and the buttons are restored either way.
            Fiocr1.Process_Abort(myThread)
        Catch ex As Exception
            'thread is no longer running
        Finally
            cbProcess.Enabled = True
            cbAbort.Enabled = False
            Cursor.Current = Cursors.Arrow
        End Try

    End Sub

    Private Sub IndexChange()

        Dim idx As Integer
        Dim lvItem As ListViewItem
        If ListView1.SelectedIndices.Count = 0 Then
            Exit Sub
        End If
        'Get UID from ListView1 subitem when user clicks on the item
        lvItem = ListView1.Items(ListView1.SelectedIndices(0))
        If lvItem.SubItems(0).Text.Trim.Length = 0 Then
            Exit Sub
        End If
        ' The first subitem holds the engine's character index. CInt throws if that text is not
        ' numeric.
        idx = CInt(lvItem.SubItems(0).Text)
        txtReduced.Text = Fiocr1.ReducedSampleString(idx)
        txtOriginal.Text = Fiocr1.OriginalSampleString(idx)
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        IndexChange()
    End Sub

    Private Sub ListView1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        IndexChange()
    End Sub

    Private Sub cbGetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGetFile.Click
        Try
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                Fiocr1.PictureBox.LoadPictureBox(OpenFileDialog1.FileName)
                ' This is updated only after the load returns, so a failed load keeps the previous
                ' name.
                myFileName = OpenFileDialog1.FileName
                ResizePictureBox()
            End If
        Catch ex As Exception
            MsgBox("Error opening file. " & ex.Message)
        End Try

    End Sub

    Private Sub ResizePictureBox()
        If Fiocr1.PictureBox Is Nothing Then
            Exit Sub
        End If
        Fiocr1.PictureBox.ScaleImage(pnlDocument.Width, pnlDocument.Height)
    End Sub

    'Resize image
    Private Sub Example_F_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        WindowState = FormWindowState.Maximized
        ' For example, a height of 800 gives a top panel of 400.
        pnlTop.Height = CInt(Me.Height * 0.5)
        pnlTopLeft.Width = CInt(Me.Width * 0.5)
        pnlBottomLeft.Width = CInt(Me.Width * 0.5)
        ' This runs after the panel sizes are set, so the image scales to the new pnlDocument
        ' size.
        ResizePictureBox()
    End Sub

    Private Sub cbOriginalSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOriginalSize.Click
        Fiocr1.PictureBox.ScaleImageOriginalSize()
    End Sub

    Private Sub cbAutoScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAutoScale.Click
        Fiocr1.PictureBox.ScaleImage(pnlDocument.Width, pnlDocument.Height)
    End Sub

    Private Sub cbZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoomIn.Click
        Fiocr1.PictureBox.Zoom(200)
    End Sub

    Private Sub cbZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoomOut.Click
        Fiocr1.PictureBox.Zoom(-200)
    End Sub

End Class
