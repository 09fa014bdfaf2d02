Imports System.Globalization

''' <summary>
''' Writes the four .nn networks and Sample1.TIF into the folder given as its argument. The networks
''' are not trained: each output links straight to the 144 inputs with weights taken from a
''' template, the glyph of its character drawn in DejaVu Sans at 28 pixels and reduced to a 12x12
''' sample by TELROVIK.Character, as FIOCR reduces the characters it reads.
''' </summary>
Public Module NetworkBuilder

    Public Const FontName As String = "DejaVu Sans"
    Public Const FontSize As Integer = 28

    Public ReadOnly SampleLines() As String = {"The quick brown fox jumps over 12 dogs.", "Zany OCR: (3/4) of 567 + 890 @ $9 & #?", "Wavy cap, big king; Hex 'mute' -vex!"}

    Sub Main(ByVal pArguments() As String)
        Dim aFolder As String = If(pArguments.Length > 0, pArguments(0), ".")
        WriteNetwork(IO.Path.Combine(aFolder, "UpperCaseCharacters.nn"), FIOCR.FIOCR.UpperCaseCharacters)
        WriteNetwork(IO.Path.Combine(aFolder, "LowerCaseCharacters.nn"), FIOCR.FIOCR.LowerCaseCharacters)
        WriteNetwork(IO.Path.Combine(aFolder, "NumericCharacters.nn"), FIOCR.FIOCR.NumericCharacters)
        WriteNetwork(IO.Path.Combine(aFolder, "SpecialCharacters.nn"), FIOCR.FIOCR.SpecialCharacters)
        RenderPage(SampleLines).Save(IO.Path.Combine(aFolder, "Sample1.TIF"), Imaging.ImageFormat.Tiff)
    End Sub

    ''' <summary>
    ''' Black text on white, one line per entry, without anti-aliasing so that every pixel is ink or
    ''' paper.
    ''' </summary>
    Public Function RenderPage(ByVal pLines() As String) As Bitmap
        Using aFont As New Font(FontName, FontSize, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim aWidth As Integer = 0
            Using aMeasure As Graphics = Graphics.FromImage(New Bitmap(1, 1))
                For Each aLine As String In pLines
                    aWidth = Math.Max(aWidth, CInt(aMeasure.MeasureString(aLine, aFont).Width))
                Next
            End Using
            Dim aPage As New Bitmap(aWidth + 60, pLines.Length * FontSize * 3 \ 2 + 60)
            Using aGraphics As Graphics = Graphics.FromImage(aPage)
                aGraphics.Clear(Color.White)
                aGraphics.TextRenderingHint = Text.TextRenderingHint.SingleBitPerPixelGridFit
                For aIndex As Integer = 0 To pLines.Length - 1
                    aGraphics.DrawString(pLines(aIndex), aFont, Brushes.Black, 30, 30 + aIndex * FontSize * 3 \ 2)
                Next
            End Using
            Return aPage
        End Using
    End Function

    ''' <summary>
    ''' Row 0 carries the sizes and is also the first input node; the output nodes follow the 144
    ''' input nodes. Weight = 10 x (2 x template bit - 1) / ink count of the template.
    ''' </summary>
    Private Sub WriteNetwork(ByVal pFileName As String, ByVal pCharacters As String)
        Dim aTable As New DataTable("NetworkTable")
        For Each aColumn As String In New String() {"TotalInputNodes", "TotalHiddenLayers", "TotalHiddenNodesPerLayer", "TotalOutputNodes", "BiasValue", "NodeType", "NodeLinkList"}
            aTable.Columns.Add(aColumn)
        Next
        For aInput As Integer = 0 To 143
            Dim aRow As DataRow = aTable.NewRow()
            If aInput = 0 Then aRow.ItemArray = New Object() {144, 0, 144, pCharacters.Length, 0}
            aRow("NodeType") = 1
            aTable.Rows.Add(aRow)
        Next
        For Each aCharacter As Char In pCharacters
            Dim aBits As String = FIOCR.FIOCR.MatrixString(Template(aCharacter), "")
            Dim aInk As Integer = aBits.Replace("0", "").Length
            Dim aLinks As New Text.StringBuilder
            For Each aBit As Char In aBits
                aLinks.Append((10 * If(aBit = "1"c, 1, -1) / aInk).ToString("0.00", CultureInfo.InvariantCulture) & "/")
            Next
            Dim aRow As DataRow = aTable.NewRow()
            aRow("NodeType") = 3
            aRow("NodeLinkList") = aLinks.ToString
            aTable.Rows.Add(aRow)
        Next
        Dim aSet As New DataSet("NetworkTable")
        aSet.Tables.Add(aTable)
        aSet.WriteXml(pFileName)
    End Sub

    Private Function Template(ByVal pCharacter As Char) As TELROVIK.BitmapVector
        Dim aPage As New TELROVIK.BitmapVector(RenderPage(New String() {pCharacter}), 0.7)
        Return New TELROVIK.Character(aPage, 0, aPage.Width, 0, aPage.Height, 0.7).SampleMatrix
    End Function

End Module
