' Exercises the FIOCR component without forms. It reads Sample1.TIF whole, on a thread, aborted,
' inside a region and with refused codes, and it reads pages drawn with NetworkBuilder.RenderPage
' in the templates' font and size. NewFIOCR gives every test a component with the demo codes and
' deskew on, and Read puts a bitmap in, processes it and returns the text, so each test changes
' only the settings it checks. Parallel runs are turned off for the whole assembly, since the
' constructors change the current directory, which the process shares.
Imports System.ComponentModel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the component does and the rules it rests on, on Sample1.TIF and on pages drawn in the font
''' and size of the networks' templates.
''' </summary>
Public Class FIOCRTests

    ''' <summary>
    ''' The same three rows as in DemoTests, as Sample1.TIF reads.
    ''' </summary>
    Private Const Sample1Text As String = "The quick brown fox jumps over 12 dogs." & vbCrLf & "Zany OCR: (3/4) of 567 + 890 @ $9 & #?" & vbCrLf & "Wavy cap, big king; Hex 'mute' -vex!"

    Public Sub New()
        IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
    End Sub

    ''' <summary>
    ''' Friend Shared so other test classes can build one. "Demo" goes in all three fields, and
    ''' other codes are refused, as RegistrationCodesOtherThanDemoAreRefused shows.
    ''' </summary>
    Friend Shared Function NewFIOCR() As FIOCR.FIOCR
        Dim aFIOCR As New FIOCR.FIOCR(New Container)
        aFIOCR.RegistrationCodes = "Demo"
        aFIOCR.OrderID = "Demo"
        aFIOCR.ProductName = "Demo"
        aFIOCR.Deskew = True
        Return aFIOCR
    End Function

    ''' <summary>
    ''' Setting BitmapImage replaces the page, so one component can be read again with the settings
    ''' it already has.
    ''' </summary>
    Private Shared Function Read(ByVal pFIOCR As FIOCR.FIOCR, ByVal pImage As Bitmap) As String
        pFIOCR.BitmapImage = pImage
        pFIOCR.Process()
        Return pFIOCR.ToString
    End Function

    <Fact>
    Public Sub ProcessReadsSample1()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        aFIOCR.BitmapImageFile = "Sample1.TIF"
        aFIOCR.Process()
        Assert.Equal(Sample1Text, aFIOCR.ToString)
        ' Count leaves out spaces and line breaks: 90 for Sample1.
        Assert.Equal(Sample1Text.Replace(" ", "").Replace(vbCrLf, "").Length, aFIOCR.Count)
        Assert.Contains("Demo Version", aFIOCR.DemoMessage)
        Assert.True(aFIOCR.DemoResults.Width > 200)
    End Sub

    <Fact>
    Public Sub ProcessStartReadsOnAThread()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        aFIOCR.BitmapImageFile = "Sample1.TIF"
        ' Process_Start returns the thread, and Join waits for it. A failure shows in ThreadError
        ' and its message, not as an exception here.
        aFIOCR.Process_Start().Join()
        Assert.False(aFIOCR.ThreadError, aFIOCR.ThreadErrorMessage)
        Assert.Equal(100, aFIOCR.Progress)
        Assert.Equal(Sample1Text, aFIOCR.ToString)
    End Sub

    <Fact>
    Public Sub AnAbortedRunStopsEarlyAndSaysSo()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        aFIOCR.BitmapImageFile = "Sample1.TIF"
        ' Aborting right after the start stops the run before it ends, so Progress stays under
        ' 100.
        aFIOCR.Process_Abort(aFIOCR.Process_Start())
        Assert.True(aFIOCR.ThreadError)
        Assert.Equal("Processing was aborted.", aFIOCR.ThreadErrorMessage)
        Assert.True(aFIOCR.Progress < 100)
        ' A new run clears the error.
        aFIOCR.Process_Start().Join()
        Assert.False(aFIOCR.ThreadError)
    End Sub

    <Fact>
    Public Sub RegistrationCodesOtherThanDemoAreRefused()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        aFIOCR.BitmapImageFile = "Sample1.TIF"
        aFIOCR.RegistrationCodes = "1234-5678"
        ' Process throws the registration exception directly, while the threaded run records it in
        ' ThreadError and reads no characters.
        Assert.Equal("invalid registration codes", Assert.Throws(Of TELROVIK.RegistrationException)(Sub() aFIOCR.Process()).Message)
        aFIOCR.Process_Start().Join()
        Assert.True(aFIOCR.ThreadError)
        Assert.Equal(0, aFIOCR.Count)
    End Sub

    <Fact>
    Public Sub SetRegionReadsOnlyItsRectangle()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        aFIOCR.BitmapImageFile = "Sample1.TIF"
        ' X 20, Y 65, 600 by 40: only the second row of Sample1.
        aFIOCR.SetRegion(20, 65, 600, 40)
        aFIOCR.Process()
        Assert.Equal("Zany OCR: (3/4) of 567 + 890 @ $9 & #?", aFIOCR.ToString)
        ' 600 + 100 = 700 runs past the 642-pixel width, and Process throws ArgumentException.
        aFIOCR.SetRegion(600, 0, 100, 40)
        Assert.Throws(Of ArgumentException)(Sub() aFIOCR.Process())
    End Sub

    <Fact>
    Public Sub SetListViewItemizesTheCharactersAndKeepsTheirMatrices()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        aFIOCR.Statistics = True
        Read(aFIOCR, NetworkBuilder.NetworkBuilder.RenderPage(New String() {"Hi, OCR"}))
        Dim aListView As New ListView
        aFIOCR.SetListView(aListView)
        Assert.Equal(View.Details, aListView.View)
        ' Six items for "Hi, OCR": H, i, comma, O, C and R; the space is not a character, so R is
        ' item 5.
        Assert.Equal(6, aListView.Items.Count)
        Assert.Equal("5", aListView.Items(5).SubItems(0).Text)
        Assert.Equal("R", aListView.Items(5).SubItems(1).Text)
        ' The reduced matrix of the first character, H, is 12 rows of 12 digits.
        Dim aReduced() As String = aFIOCR.ReducedSampleString(0).Split(New String() {vbCrLf}, StringSplitOptions.None)
        Assert.Equal(12, aReduced.Length)
        Assert.Equal(12, aReduced(0).Length)
        Assert.StartsWith("1", aReduced(0))
        ' The original H is its full size: taller than 12 rows.
        Assert.True(aFIOCR.OriginalSampleString(0).Split(New String() {vbCrLf}, StringSplitOptions.None).Length > 12)
    End Sub

    <Fact>
    Public Sub ASecondPageIsReadButForLAndIWhoseSamplesAreTheSame()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        Assert.Equal("Pack my box with seven dozen Iiquor jugs." & vbCrLf & "Sphinx of bIack quartz, judge my vow: 4 + 7!", Read(aFIOCR, NetworkBuilder.NetworkBuilder.RenderPage(New String() {"Pack my box with seven dozen liquor jugs.", "Sphinx of black quartz, judge my vow: 4 + 7!"})))
    End Sub

    <Fact>
    Public Sub SpecksAndOversizedComponentsAreDropped()
        Dim aPage As Bitmap = NetworkBuilder.NetworkBuilder.RenderPage(New String() {"Jump high", ""})
        ' Two single pixels are specks and the 3-pixel frame below is an oversized component; with
        ' default settings all of them are dropped.
        aPage.SetPixel(5, 5, Color.Black)
        aPage.SetPixel(aPage.Width - 5, 5, Color.Black)
        Using aGraphics As Graphics = Graphics.FromImage(aPage)
            aGraphics.DrawRectangle(New Pen(Color.Black, 3), 10, 90, aPage.Width - 20, 40)
        End Using
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        Assert.Equal("Jump high", Read(aFIOCR, aPage))
        aFIOCR.Despeckle = 0
        aFIOCR.MaximumWidth = 1000
        aFIOCR.MaximumSize = 100000
        aFIOCR.Process()
        ' Once the limits are lifted, all are kept: 8 characters of "Jump high" (the dot joins its
        ' i), 2 specks and 1 frame make 11.
        Assert.Equal(11, aFIOCR.Count)
    End Sub

    <Fact>
    Public Sub LinesAreErasedWhenAsked()
        Dim aPage As Bitmap = NetworkBuilder.NetworkBuilder.RenderPage(New String() {"Kept text"})
        Using aGraphics As Graphics = Graphics.FromImage(aPage)
            ' A bar 2 pixels high across the text's row and a bar 2 pixels wide down the left
            ' edge.
            aGraphics.FillRectangle(Brushes.Black, 20, 66, aPage.Width - 40, 2)
            aGraphics.FillRectangle(Brushes.Black, 10, 10, 2, aPage.Height - 20)
        End Using
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        Assert.NotEqual("Kept text", Read(aFIOCR, aPage))
        aFIOCR.RemoveHorizontal = 100
        aFIOCR.RemoveVertical = 60
        ' Once line removal is on, the same page reads as its text alone.
        Assert.Equal("Kept text", Read(aFIOCR, aPage))
    End Sub

    <Fact>
    Public Sub APageTurnedByAFewDegreesIsReadAfterDeskew()
        Dim aPage As Bitmap = NetworkBuilder.NetworkBuilder.RenderPage(New String() {"Turned page text, read as two rows", "Row 2"})
        ' The canvas is 40 wider and 60 taller, so the page shifted by 20, 30 and turned by 3
        ' degrees stays inside.
        Dim aTurned As New Bitmap(aPage.Width + 40, aPage.Height + 60)
        Using aGraphics As Graphics = Graphics.FromImage(aTurned)
            aGraphics.Clear(Color.White)
            ' Nearest-neighbour keeps the page pure black and white with no grey edges.
            aGraphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            aGraphics.TranslateTransform(20, 30)
            aGraphics.RotateTransform(3)
            aGraphics.DrawImage(aPage, 0, 0)
        End Using
        ' Turning the page there and back moves pixels at the edges of the strokes, so some
        ' characters are misread; the rows, the words and most characters come out.
        Const aText As String = "Turned page text, read as two rows" & vbCrLf & "Row 2"
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        Dim aRead As String = Read(aFIOCR, aTurned)
        Assert.Equal(aText.Length, aRead.Length)
        ' Word lengths must match. Splitting on spaces and LF leaves the CR on the first row's
        ' last word in both strings.
        Assert.Equal(aText.Split(" "c, vbLf(0)).Select(Function(w) w.Length), aRead.Split(" "c, vbLf(0)).Select(Function(w) w.Length))
        ' At least 80% of positions match: 41 characters need 33.
        Assert.True(Enumerable.Range(0, aText.Length).Count(Function(i) aText(i) = aRead(i)) >= aText.Length * 0.8, aRead)
        aFIOCR.Deskew = False
        ' Without deskew the turned rows are no longer split into two lines.
        Assert.DoesNotContain(vbCrLf, Read(aFIOCR, aTurned))
    End Sub

    <Fact>
    Public Sub DotsJoinThePartInTheirColumnOrStandAlone()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        ' Each i and j dot joins the stroke in its column, and the dots of the colon, semicolon,
        ' !, ? and full stop are read with their marks.
        Assert.Equal("Join i, j: dots; ok! Why? Yes.", Read(aFIOCR, NetworkBuilder.NetworkBuilder.RenderPage(New String() {"Join i, j: dots; ok! Why? Yes."})))
    End Sub

    <Fact>
    Public Sub ThePictureHelperLoadsZoomsSelectsAndCopies()
        Dim aFIOCR As FIOCR.FIOCR = NewFIOCR()
        Dim aPictureBox As New SelectingPictureBox
        aFIOCR.ExtendedPictureBox = aPictureBox
        aFIOCR.PictureBox.LoadPictureBox("Sample1.TIF")
        Dim aSize As Size = aFIOCR.PictureBox.ImageOriginal.Size
        Assert.Equal(aSize, aPictureBox.Image.Size)
        aFIOCR.PictureBox.Zoom(200)
        Assert.Equal(aSize.Width * 2, aPictureBox.Image.Width)
        aFIOCR.PictureBox.Zoom(-200)
        aFIOCR.PictureBox.Zoom(-200)
        ' 642 zooms to 1284, then back to 642, then to 321.
        Assert.Equal(aSize.Width \ 2, aPictureBox.Image.Width)
        aFIOCR.PictureBox.ScaleImage(aSize.Width * 4, aSize.Height)
        ' A size four times wider but just as tall leaves the box at the original height.
        Assert.Equal(aSize.Height, aPictureBox.Height)
        aFIOCR.PictureBox.ScaleImageOriginalSize()
        Assert.Equal(aSize, aFIOCR.PictureBox.Copy().Size)
        ' The drag from (20, 65) to (620, 105) selects the same 600 by 40 rectangle as SetRegion,
        ' and copying it gives a page of the second row alone.
        aPictureBox.Drag(New Point(20, 65), New Point(620, 105))
        Assert.Equal(New Rectangle(20, 65, 600, 40), New Rectangle(aFIOCR.PictureBox.X, aFIOCR.PictureBox.Y, aFIOCR.PictureBox.Width, aFIOCR.PictureBox.Height))
        Assert.Equal("Zany OCR: (3/4) of 567 + 890 @ $9 & #?", Read(aFIOCR, aFIOCR.PictureBox.Copy()))
    End Sub

    ''' <summary>
    ''' Drags the mouse over the control as a user does.
    ''' </summary>
    Private Class SelectingPictureBox
        Inherits PictureBox

        ''' <summary>
        ''' Calls the protected mouse handlers directly in the down, move, up order of a real
        ''' selection, since a test has no mouse input.
        ''' </summary>
        Public Sub Drag(ByVal pFrom As Point, ByVal pTo As Point)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, pFrom.X, pFrom.Y, 0))
            OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, pTo.X, pTo.Y, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, pTo.X, pTo.Y, 0))
        End Sub
    End Class

End Class
