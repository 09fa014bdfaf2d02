' Shows an image in PictureBox1 through Fiocr1, lets the user drag out a region, and runs Fiocr1's
' background processing on that region, showing the result image in PictureBox2 and the text in a
' message box. The selection's bounds pass from the picture box into four text boxes, and the
' Process handler reads the region only from those boxes. The Process and Abort handlers share
' myThread, which holds the worker that Abort stops. The resize handlers keep the image scaled to
' pnlDocument.
Option Explicit On 

Imports System

Public Class Example_E
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Thread object used to trigger process engine
    Dim myThread As System.Threading.Thread

    ''' <summary>
    ''' Loaded at startup and replaced only after a file from the dialog loads without error.
    ''' </summary>
    Dim myFileName As String = "Sample1.TIF"


    'This Example loads a sample Bitmap Image and highlights the selected Text.
    Private Sub Example_E_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the pictureboxes
        Fiocr1.ExtendedPictureBox = PictureBox1
        Fiocr1.PictureBox.LoadPictureBox(myFileName)
        ResizePictureBox()
        ' The region's size starts as the whole unscaled image, so Process can run before any
        ' selection is made.
        txtRegionWidth.Text = CStr(Fiocr1.PictureBox.ImageOriginal.Width)
        txtRegionHeight.Text = CStr(Fiocr1.PictureBox.ImageOriginal.Height)
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' After a drag, the picture box's X, Y, Width and Height hold the selection.
        txtRegionX.Text = CStr(Fiocr1.PictureBox.X)
        txtRegionY.Text = CStr(Fiocr1.PictureBox.Y)
        txtRegionWidth.Text = CStr(Fiocr1.PictureBox.Width)
        txtRegionHeight.Text = CStr(Fiocr1.PictureBox.Height)

    End Sub

    Private Sub cbProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProcess.Click
        Try
            ' Disabling Process matters because the DoEvents loop below would otherwise let a
            ' second click start this handler again.
            cbProcess.Enabled = False
            cbAbort.Enabled = True

            'Copy the original image to preserve it.
            Fiocr1.BitmapImage = Fiocr1.PictureBox.ImageOriginal
            'Redraw your picturebox to clear any top scanned-text rectangles.
            Fiocr1.PictureBox.Refresh()

            ' SET THE REGION OF INTEREST
            Fiocr1.SetRegion(Convert.ToInt32(txtRegionX.Text), Convert.ToInt32(txtRegionY.Text), Convert.ToInt32(txtRegionWidth.Text), Convert.ToInt32(txtRegionHeight.Text))

            'Launch the Analysis Thread. Tell Visual Basic to display the cursor as a wait symbol.
            myThread = Fiocr1.Process_Start()
            ' Polling with DoEvents, rather than blocking until the thread ends, keeps the form
            ' painting, lets the progress bar update and lets Abort be clicked.
            Do While myThread.IsAlive
                Application.DoEvents()
                ProgressBar1.Value = Fiocr1.Progress
                ' Set on every pass because processing messages can put the cursor back to its
                ' default.
                Cursor.Current = Cursors.WaitCursor
            Loop
            ' An exception on the worker thread would not reach this Try, so failures are read
            ' from Fiocr1's flags instead.
            If Fiocr1.ThreadError Then
                MsgBox(Fiocr1.ThreadErrorMessage)
            Else
                'Draw your rectangles.
                PictureBox2.Image = Fiocr1.DemoResults
                'Display results
                If Fiocr1.Count = 0 Then
                    MsgBox("Nothing selected. Select text with your mouse, and click Process")
                Else
                    MsgBox(Fiocr1.ToString)
                End If
            End If

        Catch ex As Exception
            ' This also catches a FormatException from Convert.ToInt32 when a region text box is
            ' empty or not numeric.
            MsgBox(ex.Message)
        Finally
            ' These run on success, on a reported error or on an exception, so the buttons and
            ' cursor are always restored.
            cbProcess.Enabled = True
            cbAbort.Enabled = False
            Cursor.Current = Cursors.Arrow 'Reset the Cursor
        End Try
    End Sub

    Private Sub cbAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAbort.Click
        Try
            ' The empty Catch ignores any failure, including myThread being Nothing if Process
            ' never ran, so Finally still resets the buttons.
            Fiocr1.Process_Abort(myThread)
        Catch ex As Exception
        Finally
            cbProcess.Enabled = True
            cbAbort.Enabled = False
            Cursor.Current = Cursors.Arrow 'Reset the Cursor
        End Try
    End Sub

    Private Sub cbGetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGetFile.Click
        Try
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Fiocr1.PictureBox.LoadPictureBox(OpenFileDialog1.FileName)
                ' The name is assigned only after LoadPictureBox returns, so a failed load keeps
                ' the previous name.
                myFileName = OpenFileDialog1.FileName
                ResizePictureBox()
            End If
        Catch ex As Exception
            MsgBox("Error opening file. " & ex.Message)
        End Try
    End Sub


    ' Resize the PictureBox
    Private Sub ResizePictureBox()
        If Not (Fiocr1.PictureBox Is Nothing) Then
            ' Fits the image to the panel's current size.
            Fiocr1.PictureBox.ScaleImage(pnlDocument.Width, pnlDocument.Height)
        End If
    End Sub

    Private Sub Example_E_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.WindowState = FormWindowState.Maximized
        ' Each pane gets half the form's width minus the splitter's width, for example Width 1000
        ' with a 4-pixel splitter gives 496.
        pnlLeft.Width = CInt(0.5 * Width - Splitter1.Width)
        pnlRight.Width = CInt(0.5 * Width - Splitter1.Width)
        ResizePictureBox()
    End Sub

    Private Sub Splitter1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        ResizePictureBox()
    End Sub


    Private Sub cbOriginalSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOriginalSize.Click
        Fiocr1.PictureBox.ScaleImageOriginalSize()
    End Sub

    Private Sub cbAutoScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAutoScale.Click
        Fiocr1.PictureBox.ScaleImage(pnlDocument.Width, pnlDocument.Height)
    End Sub

    ' Zoom In 200%.
    Private Sub cbZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoomIn.Click
        Fiocr1.PictureBox.Zoom(200)
    End Sub

    ' Zoom Out 200%.
    Private Sub cbZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoomOut.Click
        ' A negative value zooms out by the same step that Zoom(200) zooms in.
        Fiocr1.PictureBox.Zoom(-200)
    End Sub

End Class
