' Drives the demo through its forms as a user would: each test clicks MainForm's menus and the
' examples' buttons with PerformClick, then checks what the forms show or what their FIOCR
' component read from Sample1.TIF. A modal window opened by a click would block the test thread.
' Clicks that can open one therefore go through Answering, whose timer closes each such window and
' keeps its text. AnsweringAndClicking adds a second timer that presses one more button while the
' run is going. xUnit builds a new instance per test, so each test gets a fresh, shown MainForm
' from the constructor and releases it in Dispose.
Imports System.Reflection

''' <summary>
''' What the program does, through its own forms as MainForm joins them. The message boxes the forms
''' show are answered by a timer that keeps their texts.
''' </summary>
Public Class DemoTests
    Implements IDisposable

    ''' <summary>
    ''' The three rows Sample1.TIF reads as, joined by CR LF; without spaces and line breaks they
    ''' hold 90 characters (32 + 28 + 30), the count the process messages report and the number of
    ''' list items in Example F.
    ''' </summary>
    Private Const Sample1Text As String = "The quick brown fox jumps over 12 dogs." & vbCrLf & "Zany OCR: (3/4) of 567 + 890 @ $9 & #?" & vbCrLf & "Wavy cap, big king; Hex 'mute' -vex!"
    Private mMainForm As MainForm

    Public Sub New()
        ' Sample1.TIF and the other files are named by relative path, so the output folder must be
        ' current before MainForm loads anything.
        IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        mMainForm = New MainForm
        mMainForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each test owns its MainForm, so nothing from one test's clicks carries into the next.
        mMainForm.Dispose()
    End Sub

    ''' <summary>
    ''' Runs pAction, closing each modal window it opens, and returns their messages.
    ''' </summary>
    Private Shared Function Answering(ByVal pAction As Action) As List(Of String)
        ' Filled from the timer's Tick, which runs on the UI thread, so the list needs no locking;
        ' it is read only after pAction has returned.
        Dim aMessages As New List(Of String)
        Using aTimer As New Timer
            ' A Windows Forms timer ticks only while messages are pumped, which happens inside the
            ' modal loop of a dialog that pAction opens; 50 ms closes such a dialog soon after it
            ' appears.
            aTimer.Interval = 50
            AddHandler aTimer.Tick, Sub()
                                        For Each aForm As Form In Application.OpenForms
                                            ' Only modal windows are answered; MainForm and the
                                            ' example forms are modeless and stay open.
                                            If Not aForm.Modal Then Continue For
                                            ' A form with a private msgbox_text field gives that
                                            ' text by reflection; any other modal window gives its
                                            ' caption.
                                            Dim aText As FieldInfo = aForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                            aMessages.Add(If(aText Is Nothing, aForm.Text, CStr(aText.GetValue(aForm))))
                                            aForm.Close()
                                            ' One window per tick: the loop stops once OpenForms
                                            ' has changed, and a second dialog is closed on a
                                            ' later tick.
                                            Exit For
                                        Next
                                    End Sub
            ' Started before pAction, because pAction does not return until its dialog is closed.
            aTimer.Start()
            pAction()
        End Using
        ' In the order the dialogs opened; an empty list if pAction opened none.
        Return aMessages
    End Function

    ''' <summary>
    ''' Like Answering, and clicks pAgain once while pAction runs.
    ''' </summary>
    Private Shared Function AnsweringAndClicking(ByVal pAgain As Button, ByVal pAction As Action) As List(Of String)
        ' The timer fires every millisecond, and the click itself may pump messages, so the flag
        ' limits pAgain to a single click.
        Dim aClicked As Boolean = False
        Using aTimer As New Timer
            ' 1 ms, so the click lands at the first chance messages are pumped while pAction is
            ' running.
            aTimer.Interval = 1
            AddHandler aTimer.Tick, Sub()
                                        If aClicked Then Return
                                        aClicked = True
                                        pAgain.PerformClick()
                                    End Sub
            aTimer.Start()
            ' Returning inside Using still disposes this timer, after Answering has returned.
            Return Answering(pAction)
        End Using
    End Function

    <Fact>
    Public Sub StartShowsTheExampleMenuWithSixDescriptions()
        Assert.StartsWith("OCR Tools", mMainForm.Text)
        Assert.True(mMainForm.ExampleMenu1.Visible)
        Dim aMenu As ExampleMenu = mMainForm.ExampleMenu1
        Dim aTexts() As String = {aMenu.txtExampleA.Text, aMenu.txtExampleB.Text, aMenu.txtExampleC.Text, aMenu.txtExampleD.Text, aMenu.txtExampleE.Text, aMenu.txtExampleF.Text}
        ' Only the first nine characters are compared. A to C show underscores and D to F show
        ' spaces, as the forms' texts have them.
        Assert.Equal(New String() {"Example_A", "Example_B", "Example_C", "Example D", "Example E", "Example F"}, aTexts.Select(Function(t) t.Substring(0, 9)))
    End Sub

    <Fact>
    Public Sub EachExampleOpensWithSample1AndOnlyOneShows()
        Dim aMenu As ExampleMenu = mMainForm.ExampleMenu1
        ' Four examples are opened from MainForm's menu and two, B and D, from the example menu's
        ' buttons.
        Dim aWays() As Action = {AddressOf mMainForm.mnuExampleA.PerformClick, AddressOf aMenu.cbExampleB.PerformClick, AddressOf mMainForm.mnuExampleC.PerformClick,
                                  AddressOf aMenu.cbExampleD.PerformClick, AddressOf mMainForm.mnuExampleE.PerformClick, AddressOf mMainForm.mnuExampleF.PerformClick}
        Dim aExamples() As Form = {mMainForm.Example_A1, mMainForm.Example_B1, mMainForm.Example_C1, mMainForm.Example_D1, mMainForm.Example_E1, mMainForm.Example_F1}
        For aIndex As Integer = 0 To 5
            ' On odd turns cbExampleMenu is clicked first. B and D, the turns that use the example
            ' menu's buttons, fall among them.
            If aIndex Mod 2 = 1 Then mMainForm.cbExampleMenu.PerformClick()
            aWays(aIndex)()
            ' After each opening exactly one MDI child is visible, the example just opened, so the
            ' others and the example menu are hidden.
            Assert.Equal(New Form() {aExamples(aIndex)}, mMainForm.MdiChildren.Where(Function(f) f.Visible))
        Next
        Dim aLoaded() As FIOCR.FIOCR = {mMainForm.Example_A1.Fiocr1, mMainForm.Example_B1.Fiocr1, mMainForm.Example_C1.Fiocr1, mMainForm.Example_D1.Fiocr1, mMainForm.Example_E1.Fiocr1, mMainForm.Example_F1.Fiocr1}
        ' 642 is Sample1.TIF's width in pixels, so every example's component loaded the same page.
        Assert.All(aLoaded, Sub(f) Assert.Equal(642, f.PictureBox.ImageOriginal.Width))
    End Sub

    <Fact>
    Public Sub ExampleAReadsTheEntireFile()
        Dim aExample As Example_A = mMainForm.Example_A1
        aExample.Show()
        Dim aMessages As List(Of String) = Answering(AddressOf aExample.cbProcessFile.PerformClick)
        Assert.Equal(New String() {aExample.Fiocr1.DemoMessage}, aMessages)
        Assert.Equal(Sample1Text, aExample.Fiocr1.ToString)
        Assert.Same(aExample.Fiocr1.DemoResults, aExample.pbTextResults.Image)
        ' With nothing selected, Process Selection still reports the 90 characters of the whole
        ' page.
        Assert.Contains("90 characters", Answering(AddressOf aExample.cbProcessSelection.PerformClick)(0))
    End Sub

    <Fact>
    Public Sub ExampleBReadsOnAThreadWithTheProgressBar()
        Dim aExample As Example_B = mMainForm.Example_B1
        aExample.Show()
        ' Process Selection clicked while the thread runs starts no second run.
        Dim aMessages As List(Of String) = AnsweringAndClicking(aExample.cbProcessSelection, AddressOf aExample.cbProcessFile.PerformClick)
        Assert.Single(aMessages)
        Assert.Contains("90 characters", aMessages(0))
        ' The bar keeps the last value polled before the thread ended.
        Assert.InRange(aExample.ProgressBar1.Value, 1, 100)
        Assert.Equal(100, aExample.Fiocr1.Progress)
        Assert.Same(aExample.Fiocr1.DemoResults, aExample.pbTextResults.Image)
    End Sub

    <Fact>
    Public Sub ExampleCEditsTheSettingsInThePropertyGrid()
        Dim aExample As Example_C = mMainForm.Example_C1
        aExample.Show()
        Assert.Same(aExample.Fiocr1, aExample.PropertyGrid1.SelectedObject)
        ' Set through the same property descriptor the grid edits, not through the property
        ' itself.
        ComponentModel.TypeDescriptor.GetProperties(aExample.Fiocr1)("AnalyzeNumericCharacters").SetValue(aExample.Fiocr1, False)
        Assert.Single(AnsweringAndClicking(aExample.cbProcessSelection, AddressOf aExample.cbProcessFile.PerformClick))
        ' With numeric analysis off, the 12 in the first row is not read, while the letters before
        ' it still are.
        Assert.DoesNotContain("12", aExample.Fiocr1.ToString)
        Assert.StartsWith("The quick brown fox", aExample.Fiocr1.ToString)
    End Sub

    <Fact>
    Public Sub ExampleDZoomsReadsAndReportsErrorsAndEmptyPages()
        Dim aExample As Example_D = mMainForm.Example_D1
        aExample.Show()
        ' Original size first, so zooming starts at 642 pixels whatever size the form opened at:
        ' zoom in gives 1284, zoom out gives 642 again.
        aExample.cbOriginalSize.PerformClick()
        aExample.cbZoomIn.PerformClick()
        Assert.Equal(642 * 2, aExample.PictureBox1.Width)
        aExample.cbZoomOut.PerformClick()
        Assert.Equal(642, aExample.PictureBox1.Width)
        Assert.Equal(New String() {Sample1Text}, Answering(AddressOf aExample.cbProcess.PerformClick))

        ' A white 100 by 50 bitmap has no dark pixels, so there is nothing to read.
        Dim aBlankFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "Blank.bmp")
        Dim aBlank As New Bitmap(100, 50)
        Graphics.FromImage(aBlank).Clear(Color.White)
        aBlank.Save(aBlankFile, Imaging.ImageFormat.Bmp)
        aExample.Fiocr1.PictureBox.LoadPictureBox(aBlankFile)
        Assert.Equal(New String() {"Nothing selected. Select text with your mouse, and click Process"}, Answering(AddressOf aExample.cbProcess.PerformClick))
        aExample.Fiocr1.RegistrationCodes = "1234"
        ' The registration failure is shown as a message, and the Process button is enabled again
        ' afterwards.
        Assert.Equal(New String() {"invalid registration codes"}, Answering(AddressOf aExample.cbProcess.PerformClick))
        Assert.True(aExample.cbProcess.Enabled)
    End Sub

    <Fact>
    Public Sub ExampleEReadsTheRegionInItsBoxes()
        Dim aExample As Example_E = mMainForm.Example_E1
        aExample.Show()
        ' The region boxes start at the full page width.
        Assert.Equal("642", aExample.txtRegionWidth.Text)
        aExample.txtRegionY.Text = "65"
        aExample.txtRegionHeight.Text = "40"
        ' Y 65 with height 40 covers only the second row of Sample1.
        Assert.Equal(New String() {"Zany OCR: (3/4) of 567 + 890 @ $9 & #?"}, Answering(AddressOf aExample.cbProcess.PerformClick))
        aExample.txtRegionX.Text = "left"
        Dim aMessages As List(Of String) = Answering(AddressOf aExample.cbProcess.PerformClick)
        Assert.Single(aMessages)
        ' Text that is not a number in a box ends in one message about its format, not in an
        ' exception from the click.
        Assert.Contains("format", aMessages(0))
    End Sub

    <Fact>
    Public Sub ExampleFItemizesTheCharactersAndShowsTheFirstOnesMatrices()
        Dim aExample As Example_F = mMainForm.Example_F1
        aExample.Show()
        Assert.Equal(New String() {Sample1Text}, Answering(AddressOf aExample.cbProcess.PerformClick))
        ' One item for each of the 90 characters.
        Assert.Equal(90, aExample.ListView1.Items.Count)
        Assert.Equal("T", aExample.ListView1.Items(0).SubItems(1).Text)
        ' The box may hold bare LF line ends. LF is turned into CR LF first, and then a CR that
        ' already stood before it (CR CR LF) is brought back to CR LF, so both forms compare
        ' equal.
        Assert.Equal(aExample.Fiocr1.ReducedSampleString(0), aExample.txtReduced.Text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        Assert.True(aExample.txtOriginal.Text.Length > aExample.txtReduced.Text.Length)
        ' Statistics is still False after a run that shows per-character matrices.
        Assert.False(aExample.Fiocr1.Statistics)
    End Sub

    <Fact>
    Public Sub BuyNowOpensTheDefaultAddressWithoutARegistryKey()
        Dim aFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "BuyNow")
        Dim aOpened As String = IO.Path.Combine(aFolder, "opened.txt")
        IO.Directory.CreateDirectory(aFolder)
        IO.File.Delete(aOpened)
        ' A shell script named IExplore.exe, put first on PATH, writes its arguments to
        ' opened.txt, so the address Buy Now starts can be read without a browser or a registry
        ' key.
        IO.File.WriteAllText(IO.Path.Combine(aFolder, "IExplore.exe"), "#!/bin/sh" & vbLf & "echo ""$*"" > " & aOpened & vbLf)
        ' Marked executable so the system can run the script by that name.
        Process.Start("chmod", "+x " & IO.Path.Combine(aFolder, "IExplore.exe")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", aFolder & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        mMainForm.mnuBuyNow.PerformClick()
        ' Up to 50 tries of 100 ms, about 5 seconds, because the browser process is started and
        ' not waited for.
        For aWait As Integer = 1 To 50
            If IO.File.Exists(aOpened) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The script echoes only its arguments, so after Trim the file holds just the address.
        Assert.Equal("http://www.regnow.com/softsell/nph-softsell.cgi?item=15210-1", IO.File.ReadAllText(aOpened).Trim())
    End Sub

    <Fact>
    Public Sub AboutShowsItsTextAndCentresClose()
        ' The About window is modal; its caption is the one message.
        Assert.Equal(New String() {"About [Contoso] OCRTools Examples"}, Answering(AddressOf mMainForm.mnuAbout.PerformClick))
        Dim aAbout As About = mMainForm.About1
        Assert.Contains("Demo Version", aAbout.txtAbout.Text)
        aAbout.Width = 600
        ' With the form 600 wide, the button's centre lies within one pixel of 300.
        Assert.InRange(aAbout.cbClose.Left, 299 - aAbout.cbClose.Width \ 2, 301 - aAbout.cbClose.Width \ 2)
    End Sub

End Class
