''' <summary>
''' The picture helper (FIPIC) that FIOCR.ExtendedPictureBox attaches to a PictureBox. It shows an
''' image file scaled to fit, zoomed or at its original size, lets the mouse drag a selection over it
''' and copies the selected part of the original image.
''' </summary>
Public Class FIPIC

    Private mPictureBox As PictureBox
    Private mImageOriginal As Bitmap
    Private mScale As Double = 1
    Private mSelection As Rectangle = Rectangle.Empty
    Private mStart As Point
    Private mSelecting As Boolean = False
    Private mShowSelection As Boolean = False

    Public Sub New(ByVal pPictureBox As PictureBox)
        mPictureBox = pPictureBox
        AddHandler mPictureBox.MouseDown, AddressOf PictureBox_MouseDown
        AddHandler mPictureBox.MouseMove, AddressOf PictureBox_MouseMove
        AddHandler mPictureBox.MouseUp, AddressOf PictureBox_MouseUp
        AddHandler mPictureBox.Paint, AddressOf PictureBox_Paint
    End Sub

    ''' <summary>
    ''' Loads any file System.Drawing reads (TIF, BMP, JPEG, GIF) at 100% and clears the selection.
    ''' </summary>
    Public Sub LoadPictureBox(ByVal pFileName As String)
        Using aImage As Image = Image.FromFile(pFileName)
            mImageOriginal = New Bitmap(aImage)
        End Using
        mSelection = Rectangle.Empty
        mShowSelection = False
        ShowImage(1)
    End Sub

    ''' <summary>
    ''' Fits the image into pWidth x pHeight, keeping its proportions.
    ''' </summary>
    Public Sub ScaleImage(ByVal pWidth As Integer, ByVal pHeight As Integer)
        If mImageOriginal Is Nothing Then Exit Sub
        ShowImage(Math.Min(pWidth / mImageOriginal.Width, pHeight / mImageOriginal.Height))
    End Sub

    Public Sub ScaleImageOriginalSize()
        ShowImage(1)
    End Sub

    ''' <summary>
    ''' 200 shows the image twice as large, -200 half as large.
    ''' </summary>
    Public Sub Zoom(ByVal pPercent As Integer)
        If pPercent > 0 Then
            ShowImage(mScale * pPercent / 100)
        Else
            ShowImage(mScale * 100 / -pPercent)
        End If
    End Sub

    ''' <summary>
    ''' The control shows a scaled copy, so the original stays free for a processing thread.
    ''' </summary>
    Private Sub ShowImage(ByVal pScale As Double)
        If mImageOriginal Is Nothing Then Exit Sub
        mScale = pScale
        Dim aImage As New Bitmap(Math.Max(1, CInt(mImageOriginal.Width * mScale)), Math.Max(1, CInt(mImageOriginal.Height * mScale)))
        Using aGraphics As Graphics = Graphics.FromImage(aImage)
            aGraphics.DrawImage(mImageOriginal, 0, 0, aImage.Width, aImage.Height)
        End Using
        mPictureBox.Image = aImage
        mPictureBox.Size = aImage.Size
    End Sub

    Private Sub PictureBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        mStart = e.Location
        mSelecting = True
        SetSelection(e.Location)
    End Sub

    ' The selection is kept current while the mouse moves, so a MouseUp handler of the form that
    ' runs before this helper's reads the finished rectangle.
    Private Sub PictureBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If mSelecting Then SetSelection(e.Location)
    End Sub

    Private Sub PictureBox_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        mSelecting = False
    End Sub

    ''' <summary>
    ''' Keeps the rectangle between the start point and pPoint in image pixels, inside the image.
    ''' </summary>
    Private Sub SetSelection(ByVal pPoint As Point)
        If mImageOriginal Is Nothing Then Exit Sub
        Dim aLeft As Integer = Math.Max(0, CInt(Math.Min(mStart.X, pPoint.X) / mScale))
        Dim aTop As Integer = Math.Max(0, CInt(Math.Min(mStart.Y, pPoint.Y) / mScale))
        Dim aRight As Integer = Math.Min(mImageOriginal.Width, CInt(Math.Max(mStart.X, pPoint.X) / mScale))
        Dim aBottom As Integer = Math.Min(mImageOriginal.Height, CInt(Math.Max(mStart.Y, pPoint.Y) / mScale))
        mSelection = Rectangle.FromLTRB(aLeft, aTop, Math.Max(aLeft, aRight), Math.Max(aTop, aBottom))
        mShowSelection = True
        mPictureBox.Invalidate()
    End Sub

    Private Sub PictureBox_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        If mShowSelection Then
            e.Graphics.DrawRectangle(Pens.Red, CInt(mSelection.X * mScale), CInt(mSelection.Y * mScale), CInt(mSelection.Width * mScale), CInt(mSelection.Height * mScale))
        End If
    End Sub

    ''' <summary>
    ''' A new Bitmap of the selected part of ImageOriginal, or of the whole image when nothing is
    ''' selected.
    ''' </summary>
    Public Function Copy() As Bitmap
        If mSelection.Width > 0 AndAlso mSelection.Height > 0 Then
            Return mImageOriginal.Clone(mSelection, Imaging.PixelFormat.Format32bppArgb)
        End If
        Return New Bitmap(mImageOriginal)
    End Function

    ''' <summary>
    ''' Redraws the control without the selection rectangle; the selection itself is kept.
    ''' </summary>
    Public Sub Refresh()
        mShowSelection = False
        mPictureBox.Refresh()
    End Sub

    Public ReadOnly Property ImageOriginal() As Bitmap
        Get
            Return mImageOriginal
        End Get
    End Property

    Public ReadOnly Property X() As Integer
        Get
            Return mSelection.X
        End Get
    End Property

    Public ReadOnly Property Y() As Integer
        Get
            Return mSelection.Y
        End Get
    End Property

    Public ReadOnly Property Width() As Integer
        Get
            Return mSelection.Width
        End Get
    End Property

    Public ReadOnly Property Height() As Integer
        Get
            Return mSelection.Height
        End Get
    End Property

End Class
