Imports System.ComponentModel
Imports System.Threading
Imports TELROVIK

''' <summary>
''' Names the sizes of the specks that Despeckle drops.
''' </summary>
Public Enum ePixelDimension
    d1pix = 1
End Enum

''' <summary>
''' The OCR component. TELROVIK cuts the image into characters and reduces each to a 12x12 sample;
''' the FINET networks loaded from the .nn files name each sample. This is the demo version: only
''' RegistrationCodes, OrderID and ProductName "Demo" run it, and no code makes a registered version.
''' </summary>
Public Class FIOCR
    Inherits Component

    ' The characters that the outputs of each network stand for, in output order.
    Public Const UpperCaseCharacters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public Const LowerCaseCharacters As String = "abcdefghijklmnopqrstuvwxyz"
    Public Const NumericCharacters As String = "0123456789"
    Public Const SpecialCharacters As String = ".,:;!?-'()/&$#@+"

    Private mBitmapImageFile As String = ""
    Private mExtendedPictureBox As PictureBox
    Private mFIPIC As FIPIC
    Private mRegion As Rectangle = Rectangle.Empty
    Private mProgress As Integer
    Private mThreadError As Boolean
    Private mThreadErrorMessage As String = ""
    Private mText As String = ""
    Private mCharacterList As New ArrayList
    Private mCharacterValueList As New ArrayList
    Private mHashValueList As New ArrayList
    Private mDemoResults As Bitmap

    Public Sub New(ByVal container As IContainer)
        MyBase.New()
        container.Add(Me)
    End Sub

#Region "Settings"
    ''' <summary>
    ''' Set True while processing and the run stops at the next character.
    ''' </summary>
    Public Property Abort As Boolean
    Public Property AnalyzeLowerCaseCharacters As Boolean = True
    Public Property AnalyzeNumericCharacters As Boolean = True
    Public Property AnalyzeSpecialCharacters As Boolean = True
    Public Property BitmapImage As Bitmap

    ''' <summary>
    ''' A non-empty name loads that file into BitmapImage.
    ''' </summary>
    Public Property BitmapImageFile As String
        Get
            Return mBitmapImageFile
        End Get
        Set(ByVal value As String)
            mBitmapImageFile = value
            If value <> "" Then BitmapImage = New Bitmap(value)
        End Set
    End Property

    ''' <summary>
    ''' 0 to 10: a pixel is ink when its brightness is below Brightness / 10.
    ''' </summary>
    Public Property Brightness As Integer = 7
    Public Property Deskew As Boolean

    ''' <summary>
    ''' Ink components of at most this many pixels are dropped.
    ''' </summary>
    Public Property Despeckle As Integer = ePixelDimension.d1pix

    ''' <summary>
    ''' Attaches the picture helper that PictureBox returns to this control.
    ''' </summary>
    Public Property ExtendedPictureBox As PictureBox
        Get
            Return mExtendedPictureBox
        End Get
        Set(ByVal value As PictureBox)
            mExtendedPictureBox = value
            mFIPIC = If(value Is Nothing, Nothing, New FIPIC(value))
        End Set
    End Property

    Public ReadOnly Property PictureBox As FIPIC
        Get
            Return mFIPIC
        End Get
    End Property

    Public Property UpperCaseCharacterFile As String = "UpperCaseCharacters.nn"
    Public Property LowerCaseCharacterFile As String = "LowerCaseCharacters.nn"
    Public Property NumericCharacterFile As String = "NumericCharacters.nn"
    Public Property SpecialCharacterFile As String = "SpecialCharacters.nn"
    Public Property MaximumCharacters As Integer = 5000
    Public Property MaximumWidth As Integer = 150
    Public Property MaximumHeight As Integer = 150
    Public Property MaximumSize As Integer = 10000
    Public Property OrderID As String = ""
    Public Property ProductName As String = ""
    Public Property RegistrationCodes As String = ""

    ''' <summary>
    ''' Above 0, horizontal runs of ink at least this long are erased before reading.
    ''' </summary>
    Public Property RemoveHorizontal As Integer

    ''' <summary>
    ''' Above 0, vertical runs of ink at least this long are erased before reading.
    ''' </summary>
    Public Property RemoveVertical As Integer

    ''' <summary>
    ''' While True, each character's matrices are kept for ReducedSampleString and
    ''' OriginalSampleString.
    ''' </summary>
    Public Property Statistics As Boolean
#End Region

#Region "Running"
    ''' <summary>
    ''' Reads BitmapImage, or the rectangle given to SetRegion, on the caller's thread.
    ''' </summary>
    Public Sub Process()
        Abort = False
        Read()
    End Sub

    ''' <summary>
    ''' Runs the same work on a background thread; what it throws lands in ThreadError and
    ''' ThreadErrorMessage.
    ''' </summary>
    Public Function Process_Start() As Thread
        Abort = False
        mThreadError = False
        mThreadErrorMessage = ""
        Dim aThread As New Thread(AddressOf ProcessThread)
        aThread.IsBackground = True
        aThread.Start()
        Return aThread
    End Function

    Private Sub ProcessThread()
        Try
            Read()
        Catch ex As Exception
            mThreadErrorMessage = ex.Message
            mThreadError = True
        End Try
    End Sub

    ''' <summary>
    ''' Stops the run at its next character and waits for the thread to end.
    ''' </summary>
    Public Sub Process_Abort(ByVal pThread As Thread)
        Abort = True
        pThread.Join()
    End Sub

    ''' <summary>
    ''' The rectangle of the image to read, in image pixels.
    ''' </summary>
    Public Sub SetRegion(ByVal pX As Integer, ByVal pY As Integer, ByVal pWidth As Integer, ByVal pHeight As Integer)
        mRegion = New Rectangle(pX, pY, pWidth, pHeight)
    End Sub

    Public ReadOnly Property Progress As Integer
        Get
            Return mProgress
        End Get
    End Property

    Public ReadOnly Property ThreadError As Boolean
        Get
            Return mThreadError
        End Get
    End Property

    Public ReadOnly Property ThreadErrorMessage As String
        Get
            Return mThreadErrorMessage
        End Get
    End Property
#End Region

#Region "Results"
    Public ReadOnly Property Count As Integer
        Get
            Return mCharacterList.Count
        End Get
    End Property

    ''' <summary>
    ''' The text read, with a space where two characters are far apart and a line break between rows.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mText
    End Function

    ''' <summary>
    ''' The demo version's result: the text drawn as a picture of one page.
    ''' </summary>
    Public ReadOnly Property DemoResults As Bitmap
        Get
            Return mDemoResults
        End Get
    End Property

    Public ReadOnly Property DemoMessage As String
        Get
            Return "OCR Tools Demo Version: " & Count & " characters were read. The results are shown as a picture."
        End Get
    End Property

    ''' <summary>
    ''' One item per character: its index, the character, and its place on the page.
    ''' </summary>
    Public Sub SetListView(ByVal pListView As ListView)
        pListView.Clear()
        pListView.View = View.Details
        pListView.FullRowSelect = True
        For Each aHeader As String In New String() {"Index", "Character", "Left", "Top", "Width", "Height"}
            pListView.Columns.Add(aHeader, 64, HorizontalAlignment.Left)
        Next
        pListView.BeginUpdate()
        For aIndex As Integer = 0 To mCharacterList.Count - 1
            Dim aItem As PageRowNumber = CType(mCharacterList(aIndex), PageRowNumber)
            pListView.Items.Add(New ListViewItem(New String() {aIndex.ToString, CStr(mCharacterValueList(aIndex)), (aItem.X1 + mRegion.X).ToString, (aItem.Y1 + mRegion.Y).ToString, aItem.Width.ToString, aItem.Height.ToString}))
        Next
        pListView.EndUpdate()
    End Sub

    Public Function ReducedSampleString(ByVal pIndex As Integer) As String
        Return MatrixString(CType(mHashValueList(pIndex), HashValue).SampleMatrix, vbCrLf)
    End Function

    Public Function OriginalSampleString(ByVal pIndex As Integer) As String
        Return MatrixString(CType(mHashValueList(pIndex), HashValue).OriginalMatrix, vbCrLf)
    End Function
#End Region

#Region "Reading"
    Private Sub Read()
        If RegistrationCodes <> "Demo" OrElse OrderID <> "Demo" OrElse ProductName <> "Demo" Then
            Throw New RegistrationException("invalid registration codes")
        End If
        mProgress = 0
        mText = ""
        mCharacterList = New ArrayList
        mCharacterValueList = New ArrayList
        mHashValueList = New ArrayList
        Dim aNetworkList As New ArrayList
        AddNetwork(aNetworkList, UpperCaseCharacterFile, UpperCaseCharacters)
        If AnalyzeLowerCaseCharacters Then AddNetwork(aNetworkList, LowerCaseCharacterFile, LowerCaseCharacters)
        If AnalyzeNumericCharacters Then AddNetwork(aNetworkList, NumericCharacterFile, NumericCharacters)
        If AnalyzeSpecialCharacters Then AddNetwork(aNetworkList, SpecialCharacterFile, SpecialCharacters)

        Dim aImage As Bitmap = BitmapImage
        If Not mRegion.IsEmpty Then
            If Not New Rectangle(0, 0, aImage.Width, aImage.Height).Contains(mRegion) Then
                Throw New ArgumentException("The region does not fit the image.")
            End If
            aImage = aImage.Clone(mRegion, Imaging.PixelFormat.Format32bppArgb)
        End If
        Dim aPage As New BitmapVector(aImage, Brightness / 10)
        If Deskew Then aPage = DeskewPage(aImage, aPage)
        EraseRuns(aPage, RemoveHorizontal, True)
        EraseRuns(aPage, RemoveVertical, False)
        Dim aComponents As ArrayList = FindComponents(aPage)
        JoinDots(aComponents)
        Dim aRows As ArrayList = SortIntoRows(aComponents)

        Dim aPrevious As PageRowNumber = Nothing
        For aIndex As Integer = 0 To Math.Min(aComponents.Count, MaximumCharacters) - 1
            If Abort Then Throw New OperationCanceledException("Processing was aborted.")
            Dim aItem As PageRowNumber = CType(aComponents(aIndex), PageRowNumber)
            Dim aRow As RowNumber = CType(aRows(aItem.RowNumber), RowNumber)
            ' A line break between rows, a space where two characters are far apart.
            If aIndex = 0 Then
            ElseIf aPrevious.RowNumber <> aItem.RowNumber Then
                mText &= vbCrLf
            ElseIf aItem.X1 - aPrevious.X2 - 1 > (aRow.Y2 - aRow.Y1 + 1) \ 4 Then
                mText &= " "
            End If
            Dim aCharacter As New Character(aItem.CharacterMatrix, 0, aItem.Width, 0, aItem.Height, Brightness / 10)
            Dim aValue As String = Recognize(MatrixString(aCharacter.SampleMatrix, ""), aNetworkList)
            mText &= aValue
            mCharacterList.Add(aItem)
            mCharacterValueList.Add(aValue)
            If Statistics Then
                Dim aHashValue As New HashValue
                aHashValue.OriginalMatrix = aCharacter.OriginalMatrix
                aHashValue.ThinnedMatrix = aCharacter.ThinnedMatrix
                aHashValue.SampleMatrix = aCharacter.SampleMatrix
                mHashValueList.Add(aHashValue)
            End If
            aPrevious = aItem
            mProgress = (aIndex + 1) * 100 \ aComponents.Count
        Next
        mDemoResults = DrawText(mText)
        mProgress = 100
    End Sub

    ''' <summary>
    ''' Loads a .nn network and names its outputs with pCharacters.
    ''' </summary>
    Private Sub AddNetwork(ByVal pNetworkList As ArrayList, ByVal pFileName As String, ByVal pCharacters As String)
        Dim aNetwork As New FINET.ForwardPropagationNetwork(pFileName)
        For aIndex As Integer = 0 To pCharacters.Length - 1
            aNetwork.SetNetworkOutputDescription(aIndex, pCharacters.Substring(aIndex, 1))
        Next
        pNetworkList.Add(aNetwork)
    End Sub

    ''' <summary>
    ''' The network with the highest output names the character.
    ''' </summary>
    Private Function Recognize(ByVal pBitPattern As String, ByVal pNetworkList As ArrayList) As String
        Dim aValue As String = ""
        Dim aHighest As Double = -1
        For Each aNetwork As FINET.ForwardPropagationNetwork In pNetworkList
            aNetwork.InputOneBitPatternToNetwork(pBitPattern)
            aNetwork.ForwardPropagateInputPattern()
            If aNetwork.GetNetworkOutputWithHighestValueValue() > aHighest Then
                aHighest = aNetwork.GetNetworkOutputWithHighestValueValue()
                aValue = aNetwork.GetNetworkOutputDescription(aNetwork.GetNetworkOutputWithHighestValue())
            End If
        Next
        Return aValue
    End Function

    ''' <summary>
    ''' The matrix as 1s and 0s, row by row, with pLineBreak between rows.
    ''' </summary>
    Public Shared Function MatrixString(ByVal pMatrix As BitmapVector, ByVal pLineBreak As String) As String
        Dim aText As New System.Text.StringBuilder
        For aY As Integer = 0 To pMatrix.Height - 1
            If aY > 0 Then aText.Append(pLineBreak)
            For aX As Integer = 0 To pMatrix.Width - 1
                aText.Append(If(pMatrix.GetIndexPixel(aX, aY), "1", "0"))
            Next
        Next
        Return aText.ToString
    End Function

    ''' <summary>
    ''' Erases the runs of ink at least pLength long, along rows when pHorizontal, else along columns.
    ''' </summary>
    Private Sub EraseRuns(ByVal pPage As BitmapVector, ByVal pLength As Integer, ByVal pHorizontal As Boolean)
        If pLength <= 0 Then Exit Sub
        Dim aLines As Integer = If(pHorizontal, pPage.Height, pPage.Width)
        Dim aLength As Integer = If(pHorizontal, pPage.Width, pPage.Height)
        For aLine As Integer = 0 To aLines - 1
            Dim aRun As Integer = 0
            For aPosition As Integer = 0 To aLength
                If aPosition < aLength AndAlso If(pHorizontal, pPage.GetIndexPixel(aPosition, aLine), pPage.GetIndexPixel(aLine, aPosition)) Then
                    aRun += 1
                    Continue For
                End If
                If aRun >= pLength Then
                    For aErase As Integer = aPosition - aRun To aPosition - 1
                        If pHorizontal Then pPage.SetIndexPixel(aErase, aLine, False) Else pPage.SetIndexPixel(aLine, aErase, False)
                    Next
                End If
                aRun = 0
            Next
        Next
    End Sub

    ''' <summary>
    ''' Finds the angle, up to 5 degrees either way in quarter degrees, at which the rows of ink are
    ''' sharpest, and turns the image about its centre by it so that the rows are level.
    ''' </summary>
    Private Function DeskewPage(ByVal pImage As Bitmap, ByVal pPage As BitmapVector) As BitmapVector
        Dim aInk As New ArrayList
        For aY As Integer = 0 To pPage.Height - 1
            For aX As Integer = 0 To pPage.Width - 1
                If pPage.GetIndexPixel(aX, aY) Then aInk.Add(New Coordinate(aX - pPage.Width \ 2, aY - pPage.Height \ 2))
            Next
        Next
        Dim aBestAngle As Double = 0
        Dim aBestScore As Double = -1
        For aAngle As Double = -5 To 5 Step 0.25
            Dim aProfile(pPage.Width + pPage.Height) As Double
            For Each aPixel As Coordinate In aInk
                aProfile(CInt(aPixel.Y * Math.Cos(aAngle * Math.PI / 180) - aPixel.X * Math.Sin(aAngle * Math.PI / 180)) + aProfile.Length \ 2) += 1
            Next
            Dim aScore As Double = 0
            For Each aCount As Double In aProfile
                aScore += aCount * aCount
            Next
            If aScore > aBestScore OrElse (aScore = aBestScore AndAlso Math.Abs(aAngle) < Math.Abs(aBestAngle)) Then
                aBestScore = aScore
                aBestAngle = aAngle
            End If
        Next
        If aBestAngle = 0 Then Return pPage
        Dim aLevel As New Bitmap(pImage.Width, pImage.Height)
        Using aGraphics As Graphics = Graphics.FromImage(aLevel)
            aGraphics.Clear(Color.White)
            aGraphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            aGraphics.TranslateTransform(pImage.Width \ 2, pImage.Height \ 2)
            aGraphics.RotateTransform(CSng(-aBestAngle))
            aGraphics.DrawImage(pImage, -(pImage.Width \ 2), -(pImage.Height \ 2), pImage.Width, pImage.Height)
        End Using
        Return New BitmapVector(aLevel, Brightness / 10)
    End Function

    ''' <summary>
    ''' The 8-connected ink components of the page, each as a PageRowNumber with its own matrix;
    ''' specks of at most Despeckle pixels and components over the maximum sizes are dropped.
    ''' </summary>
    Private Function FindComponents(ByVal pPage As BitmapVector) As ArrayList
        Dim aComponents As New ArrayList
        Dim aVisited(pPage.Width - 1, pPage.Height - 1) As Boolean
        For aY As Integer = 0 To pPage.Height - 1
            For aX As Integer = 0 To pPage.Width - 1
                If Not pPage.GetIndexPixel(aX, aY) OrElse aVisited(aX, aY) Then Continue For
                Dim aPixels As New ArrayList
                Dim aToVisit As New Stack
                aToVisit.Push(New Coordinate(aX, aY))
                aVisited(aX, aY) = True
                While aToVisit.Count > 0
                    Dim aPixel As Coordinate = CType(aToVisit.Pop(), Coordinate)
                    aPixels.Add(aPixel)
                    For aNextY As Integer = Math.Max(0, aPixel.Y - 1) To Math.Min(pPage.Height - 1, aPixel.Y + 1)
                        For aNextX As Integer = Math.Max(0, aPixel.X - 1) To Math.Min(pPage.Width - 1, aPixel.X + 1)
                            If pPage.GetIndexPixel(aNextX, aNextY) AndAlso Not aVisited(aNextX, aNextY) Then
                                aVisited(aNextX, aNextY) = True
                                aToVisit.Push(New Coordinate(aNextX, aNextY))
                            End If
                        Next
                    Next
                End While
                If aPixels.Count <= Despeckle Then Continue For
                Dim aComponent As PageRowNumber = NewComponent(aPixels)
                If aComponent.Width <= MaximumWidth AndAlso aComponent.Height <= MaximumHeight AndAlso aComponent.TotalCount <= MaximumSize Then
                    aComponents.Add(aComponent)
                End If
            Next
        Next
        Return aComponents
    End Function

    ''' <summary>
    ''' A PageRowNumber over the bounds of the pixels, with a matrix that holds only them.
    ''' </summary>
    Private Function NewComponent(ByVal pPixels As ArrayList) As PageRowNumber
        Dim aX1 As Integer = Integer.MaxValue, aY1 As Integer = Integer.MaxValue, aX2 As Integer = -1, aY2 As Integer = -1
        For Each aPixel As Coordinate In pPixels
            aX1 = Math.Min(aX1, aPixel.X)
            aY1 = Math.Min(aY1, aPixel.Y)
            aX2 = Math.Max(aX2, aPixel.X)
            aY2 = Math.Max(aY2, aPixel.Y)
        Next
        Dim aMatrix As New BitmapVector(aX2 - aX1 + 1, aY2 - aY1 + 1)
        For Each aPixel As Coordinate In pPixels
            aMatrix.SetIndexPixel(aPixel.X - aX1, aPixel.Y - aY1, True)
        Next
        Return New PageRowNumber(aMatrix, aX1, aY1, aX2, aY2, pPixels.Count)
    End Function

    ''' <summary>
    ''' A dot joins the nearest part above or below it in the same column (i, j, ! ? : ;); a dot with
    ''' none within three dot sizes stays alone, a full stop.
    ''' </summary>
    Private Sub JoinDots(ByVal pComponents As ArrayList)
        Dim aIndex As Integer = 0
        While aIndex < pComponents.Count
            Dim aDot As PageRowNumber = CType(pComponents(aIndex), PageRowNumber)
            Dim aPartner As PageRowNumber = Nothing
            Dim aReach As Integer = 3 * Math.Min(aDot.Width, aDot.Height)
            For Each aOther As PageRowNumber In pComponents
                Dim aGap As Integer = Math.Max(aOther.Y1 - aDot.Y2, aDot.Y1 - aOther.Y2)
                If aDot.Dot = 1 AndAlso aOther IsNot aDot AndAlso aOther.X1 <= aDot.X2 AndAlso aOther.X2 >= aDot.X1 AndAlso aGap > 0 AndAlso aGap <= aReach Then
                    aPartner = aOther
                    aReach = aGap
                End If
            Next
            If aPartner Is Nothing Then
                aIndex += 1
                Continue While
            End If
            Dim aPixels As New ArrayList
            For Each aPart As PageRowNumber In New PageRowNumber() {aDot, aPartner}
                For aY As Integer = 0 To aPart.Height - 1
                    For aX As Integer = 0 To aPart.Width - 1
                        If aPart.CharacterMatrix.GetIndexPixel(aX, aY) Then aPixels.Add(New Coordinate(aPart.X1 + aX, aPart.Y1 + aY))
                    Next
                Next
            Next
            pComponents.Remove(aDot)
            pComponents.Remove(aPartner)
            pComponents.Add(NewComponent(aPixels))
        End While
    End Sub

    ''' <summary>
    ''' Groups the components into rows of overlapping height and orders them row by row, left to
    ''' right; returns the rows.
    ''' </summary>
    Private Function SortIntoRows(ByVal pComponents As ArrayList) As ArrayList
        Dim aRows As New ArrayList
        Dim aRow As RowNumber = Nothing
        pComponents.Sort(New PageRowNumberSort(PageRowNumberSort.SortOrder.Y1_Asc))
        For Each aItem As PageRowNumber In pComponents
            If aRow Is Nothing OrElse aItem.Y1 > aRow.Y2 Then
                aRow = New RowNumber
                aRow.Row = aRows.Count
                aRow.Y1 = aItem.Y1
                aRows.Add(aRow)
            End If
            aRow.Y2 = Math.Max(aRow.Y2, aItem.Y2)
            aItem.RowNumber = aRow.Row
        Next
        Dim aKeys(pComponents.Count - 1) As Long
        Dim aItems() As Object = pComponents.ToArray()
        For aIndex As Integer = 0 To aItems.Length - 1
            aKeys(aIndex) = CLng(CType(aItems(aIndex), PageRowNumber).RowNumber) * Integer.MaxValue + CType(aItems(aIndex), PageRowNumber).X1
        Next
        Array.Sort(aKeys, aItems)
        pComponents.Clear()
        pComponents.AddRange(aItems)
        Return aRows
    End Function

    Private Function DrawText(ByVal pText As String) As Bitmap
        Using aFont As New Font(FontFamily.GenericSansSerif, 12), aMeasure As Graphics = Graphics.FromImage(New Bitmap(1, 1))
            Dim aSize As SizeF = aMeasure.MeasureString(pText, aFont)
            Dim aBitmap As New Bitmap(CInt(aSize.Width) + 8, CInt(aSize.Height) + 8)
            Using aGraphics As Graphics = Graphics.FromImage(aBitmap)
                aGraphics.Clear(Color.White)
                aGraphics.DrawString(pText, aFont, Brushes.Black, 4, 4)
            End Using
            Return aBitmap
        End Using
    End Function
#End Region

End Class
