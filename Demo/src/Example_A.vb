' Displays Sample1.TIF in pbImageFile through Fiocr1 and runs Fiocr1.Process on either the copied
' picture or the file. Both button handlers then show Fiocr1.DemoResults in pbTextResults and
' DemoMessage in a message box. Resizing keeps the form maximized and rescales the picture.
Option Strict Off
Option Explicit On

Partial Public Class Example_A
    Inherits System.Windows.Forms.Form

    Private Sub Example_A_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fiocr1.ExtendedPictureBox = pbImageFile

        Fiocr1.PictureBox.LoadPictureBox("Sample1.TIF")

        ResizeForm()

    End Sub

    Private Sub cbProcessSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbProcessSelection.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Selection processing differs from file processing only here: the input is the picture
        ' box copy, not a path.
        Fiocr1.BitmapImage = Fiocr1.PictureBox.Copy
        Fiocr1.Process()

        pbTextResults.Image = Fiocr1.DemoResults

        MsgBox(Fiocr1.DemoMessage)

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub cbProcessFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbProcessFile.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Fiocr1.BitmapImageFile() = "Sample1.TIF"
        Fiocr1.Process()

        pbTextResults.Image = Fiocr1.DemoResults

        MsgBox(Fiocr1.DemoMessage)

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub Example_A_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeForm()
    End Sub
    Private Sub ResizeForm()

        Me.WindowState = FormWindowState.Maximized

        If Not Fiocr1.PictureBox Is Nothing Then
            ' Scales the picture to half the form width and the results panel height, e.g. a
            ' 1600-wide form gives 800.
            Fiocr1.PictureBox.ScaleImage(CType(Me.Width * 0.5, Integer), pnlTextResults.Height)
        End If
    End Sub

End Class
