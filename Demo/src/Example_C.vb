Public Class Example_C

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private myThread As System.Threading.Thread   'Terminating Thread

    Private Sub Example_C_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Attach to the object we want to display in the property grid
        PropertyGrid1.SelectedObject = Fiocr1
        '
        Fiocr1.ExtendedPictureBox = Me.pbImageFile
        Fiocr1.PictureBox.LoadPictureBox("Sample1.TIF")
        '
        ResizeForm()
    End Sub

    Private Sub cbProcessSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProcessSelection.Click
        ' The selected area must be copied into BitmapImage before Process_Start, or the run uses
        ' the previous image.
        Fiocr1.BitmapImage = Fiocr1.PictureBox.Copy()         ' because User Selected area of Image
        ' Both process buttons are disabled first, so a click handled during DoEvents below cannot
        ' start a second run on the same component.
        cbProcessSelection.Enabled = False
        cbProcessFile.Enabled = False
        ' Start the Demostration Processing
        myThread = Fiocr1.Process_Start()
        ' Update the ProgressBar while processing.
        While myThread.IsAlive
            ' The loop runs on the UI thread, so DoEvents is what keeps the progress bar
            ' repainting and the form responding until the worker thread ends.
            System.Windows.Forms.Application.DoEvents()  ' so can handle progress bar repaint 
            ' ProgressBar keeps its default range of 0 to 100, and a value outside it throws.
            ProgressBar1.Value = Fiocr1.Progress
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        End While
        '
        pbTextResults.Image = Fiocr1.DemoResults
        MsgBox(Fiocr1.DemoMessage)
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        cbProcessSelection.Enabled = True
        cbProcessFile.Enabled = True
    End Sub

    Private Sub cbProcessFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProcessFile.Click
        Fiocr1.BitmapImageFile = "Sample1.TIF"
        cbProcessSelection.Enabled = False
        cbProcessFile.Enabled = False
        ' Start the Demostration Processing
        myThread = Fiocr1.Process_Start()
        ' Update the ProgressBar while processing.
        While myThread.IsAlive
            System.Windows.Forms.Application.DoEvents()  ' so can handle progress bar repaint 
            ProgressBar1.Value = Fiocr1.Progress
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        End While
        '
        pbTextResults.Image = Fiocr1.DemoResults
        MsgBox(Fiocr1.DemoMessage)
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        cbProcessSelection.Enabled = True
        cbProcessFile.Enabled = True
    End Sub

    Private Sub Example_C_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeForm()
    End Sub

    Private Sub ResizeForm()
        WindowState = FormWindowState.Maximized
        ' Resize can fire before Load has run, so this guards against a missing picture box.
        If Not Fiocr1.PictureBox Is Nothing Then
            ' The image gets half the form width, e.g. 376 pixels on a 752-pixel form.
            Fiocr1.PictureBox.ScaleImage(CInt(Me.Width * 0.5), pnlRight.Height)
        End If
    End Sub

End Class
