Option Strict On

Partial Public Class Example_B
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim myThread As System.Threading.Thread

    Private Sub Example_B_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set Extended PictureBox.  This will utilize existing functionality within the PictureBox
        ' control which will automatically draws the rectange, resizes the picturebox, fills the listbox with data...
        Fiocr1.ExtendedPictureBox = pbImageFile
        ' Display an image for the initial screen.  You can use .LoadPictureBox for file formats
        ' that FIPICs .LoadPictureBox can handle (JBIG, JFIF, PCX, TIF, BMP...)
        Fiocr1.PictureBox.LoadPictureBox("Sample1.TIF")
        ' Resize the form
        ResizeForm()
    End Sub

    ''' <summary>
    ''' Copies the current selection into BitmapImage before Process_Start, so the background
    ''' analysis works on that area rather than the whole file.
    ''' </summary>
    Private Sub cbProcessSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbProcessSelection.Click
        ' NOTE: This all happens too fast to demonstrate the multi-threaded concept.  It is provided
        ' as an example of how to code it.  You should NOT sit in the WaitCursos loop in your program.
        ' Move your class and toggle the global Boolean when complete for a very smooth transition.

        ' Copy the currently selected area to the FIOCR.BitmapImage
        Fiocr1.BitmapImage = Fiocr1.PictureBox.Copy
        ' Both process buttons are disabled first, so a click handled during DoEvents below cannot
        ' start a second run on the same component.
        cbProcessSelection.Enabled = False
        cbProcessFile.Enabled = False
        ' Process the OCR.  The Process_Start launchs the analysis in a separate thread leaving 
        ' the main thread to wait for interaction with the user and update the progressbar (myThread.IsAlive)
        myThread = Fiocr1.Process_Start
        ' Polls until the analysis thread ends. Each pass paints the latest Progress value, and
        ' the results are read only after the thread has finished.
        While myThread.IsAlive
            ' The following allows the user to do anything on the form while OCR is running.
            ' This should NEVER be in a real application
            System.Windows.Forms.Application.DoEvents()
            ' Update the progress bar
            ProgressBar1.Value = fiocr1.Progress
            ' DoEvents can reset Cursor.Current, so the wait cursor is set again on every pass.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        End While
        ' This example treats the entire document as a single page, as such any demo results would be multiple
        ' pages.  Therefore, we are only demonstrating what the actual results would have been for a single page.
        pbTextResults.Image = fiocr1.DemoResults
        ' Display the sample results
        MsgBox(fiocr1.DemoMessage)
        ' Clear the waitcursos
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        cbProcessSelection.Enabled = True
        cbProcessFile.Enabled = True
    End Sub

    ''' <summary>
    ''' Works like the selection handler, but sets BitmapImageFile so the whole file is read. The
    ''' relative name resolves against the current directory.
    ''' </summary>
    Private Sub cbProcessFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProcessFile.Click
        ' Set the name of the file to process.
        fiocr1.BitmapImageFile = "Sample1.TIF"
        ' NOTE: This all happens too fast to demonstrate the multi-threaded concept.  It is provided
        ' as an example of how to code it.  You should NOT sit in the WaitCursos loop in your program.
        ' Move your class and toggle the global Boolean when complete for a very smooth transition.

        cbProcessSelection.Enabled = False
        cbProcessFile.Enabled = False
        ' Process the OCR.  The Process_Start launchs the analysis in a separate thread leaving 
        ' the main thread to wait for interaction with the user and update the progressbar (myThread.IsAlive)
        myThread = Fiocr1.Process_Start
        ' ProgressBar1 keeps its default 0 to 100 range, so Progress must stay in that range or
        ' setting Value throws.
        While myThread.IsAlive
            ' The following allows the user to do anything on the form while OCR is running.
            ' This should NEVER be in a real application
            System.Windows.Forms.Application.DoEvents()
            ' Update the progress bar
            ProgressBar1.Value = fiocr1.Progress
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        End While
        ' This example treats the entire document as a single page, as such any demo results would be multiple
        ' pages.  Therefore, we are only demonstrating what the actual results would have been for a single page.
        pbTextResults.Image = fiocr1.DemoResults
        ' Display the sample results
        MsgBox(fiocr1.DemoMessage)
        ' Clear the waitcursos
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        cbProcessSelection.Enabled = True
        cbProcessFile.Enabled = True
    End Sub

    Private Sub Example_B_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeForm()
    End Sub

    ''' <summary>
    ''' Resize can fire before Load assigns ExtendedPictureBox, so PictureBox may still be Nothing
    ''' here.
    ''' </summary>
    Private Sub ResizeForm()
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        ' The left image is scaled to half the form width, for example 500 pixels on a 1000-pixel
        ' form, and to the height of the results panel.
        If Fiocr1.PictureBox IsNot Nothing Then Fiocr1.PictureBox.ScaleImage(CInt(Me.Width * 0.5), Me.pnlTextResults.Height)
    End Sub

End Class
