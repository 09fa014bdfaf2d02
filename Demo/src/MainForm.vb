' Hosts a menu window and six example windows as MDI children of this form, plus an About dialog.
' MainForm_Load attaches those seven children to this form and shows only the menu. Each toolbar
' and menu handler either calls HideForms and then shows one child, opens a help file, launches
' the purchase page, or exits. The children are hidden rather than closed, so the same instances
' are reused for the life of the form.
Option Strict On
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Child Windows
    Public ExampleMenu1 As New ExampleMenu
    ''' <summary>
    ''' Each child is created once, together with the form. Because HideForms only hides them, any
    ''' state a child holds survives between showings.
    ''' </summary>
    Public Example_A1 As New Example_A
    Public Example_B1 As New Example_B
    Public Example_C1 As New Example_C
    Public Example_D1 As New Example_D
    Public Example_E1 As New Example_E
    Public Example_F1 As New Example_F
    ''' <summary>
    ''' About1 is never given an MDI parent, so it opens as a separate modal dialog rather than
    ''' inside this window.
    ''' </summary>
    Public About1 As New About

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' MdiParent is set before any child is shown, so each child opens inside this form's client
    ''' area. Only ExampleMenu1 is shown at startup.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Assign parents for MDI windows
        ExampleMenu1.MdiParent = Me
        Example_A1.MdiParent = Me
        Example_B1.MdiParent = Me
        Example_C1.MdiParent = Me
        Example_D1.MdiParent = Me
        Example_E1.MdiParent = Me
        Example_F1.MdiParent = Me

        'Show
        ExampleMenu1.Show()
    End Sub

    ''' <summary>
    ''' Hides every visible MDI child without disposing it. Handlers call this first so that the one
    ''' child they then show is the only one visible.
    ''' </summary>
    Sub HideForms()
        Dim frm As Form
        For Each frm In Me.MdiChildren
            If frm.Visible = True Then frm.Hide()
        Next
    End Sub

    Private Sub cbExampleMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExampleMenu.Click
        HideForms()
        ExampleMenu1.Show()
    End Sub

    Private Sub cbGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGuide.Click
        ' The toolbar and menu handlers open the same two help files by name, so a rename must be
        ' made in both places.
        System.Windows.Forms.Help.ShowHelp(Me, "OCR_Developers_Guide.doc")
    End Sub

    Private Sub cbHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHelp.Click
        System.Windows.Forms.Help.ShowHelp(Me, "OCR_Help.chm")
    End Sub

    ''' <summary>
    ''' Checks the LocalMachine hive first and falls back to CurrentUser only when the key is absent
    ''' there.
    ''' </summary>
    Private Sub BuyNow()
        'Get buy now URL from Registry
        Dim keyLocal As RegistryKey
        Dim KeyName As String = "SOFTWARE\\Digital River\\SoftwarePassport\\EvdeLor\\OCR.Net Components\\0"
        Dim URL As String = Nothing
        keyLocal = Registry.LocalMachine.OpenSubKey(KeyName)
        If keyLocal Is Nothing Then
            keyLocal = Registry.CurrentUser.OpenSubKey(KeyName)
        End If
        If Not keyLocal Is Nothing Then
            ' A missing value converts to Nothing, which leads to the built-in fallback below.
            URL = CType(keyLocal.GetValue("BuyURL"), String)
            keyLocal.Close()
        End If
        ' In VB, a string compared with = Nothing is also true when it is empty, so an empty
        ' registry value uses the fallback too.
        If URL = Nothing Then
            URL = "http://www.regnow.com/softsell/nph-softsell.cgi?item=15210-1"
        End If
        ' Launches the browser as a separate process, and the form does not wait for it to finish.
        System.Diagnostics.Process.Start("IExplore.exe", URL)
    End Sub

    Private Sub cbBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBuyNow.Click
        BuyNow()
    End Sub

    ''' <summary>
    ''' End stops the process at once, so FormClosing and FormClosed handlers of open forms do not
    ''' run.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        End
    End Sub

    ''' <summary>
    ''' Each example handler follows the same pattern: hide every child, then show one.
    ''' </summary>
    Private Sub mnuExampleA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExampleA.Click
        HideForms()
        Example_A1.Show()
    End Sub

    Private Sub mnuExampleB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExampleB.Click
        HideForms()
        Example_B1.Show()
    End Sub

    Private Sub mnuExampleC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExampleC.Click
        HideForms()
        Example_C1.Show()
    End Sub

    Private Sub mnuExampleD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExampleD.Click
        HideForms()
        Example_D1.Show()
    End Sub

    Private Sub mnuExampleE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExampleE.Click
        HideForms()
        Example_E1.Show()
    End Sub

    Private Sub mnuExampleF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExampleF.Click
        HideForms()
        Example_F1.Show()
    End Sub

    Private Sub mnuBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBuyNow.Click
        BuyNow()
    End Sub

    Private Sub mnuGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGuide.Click
        System.Windows.Forms.Help.ShowHelp(Me, "OCR_Developers_Guide.doc")
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        System.Windows.Forms.Help.ShowHelp(Me, "OCR_Help.chm")
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' ShowDialog blocks this form until the About dialog is closed.
        About1.ShowDialog()
    End Sub

End Class
