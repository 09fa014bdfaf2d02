' A menu form that stays maximized, fills six text boxes from document files when it loads, and on
' each button click has its parent's HideForms run before showing the matching example form held
' by that parent. The parent reference is captured during Load, so the click handlers depend on
' Load having run first.
Option Strict Off
Option Explicit On
Public Class ExampleMenu
    ''' <summary>
    ''' Set from MdiParent in Load and Nothing until then.
    ''' </summary>
    Dim MyParent As MainForm

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call
		
	End Sub

    Private Sub ExampleMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyParent = Me.MdiParent
        ' The file names are relative, so they are looked up from the process's current directory
        ' at load time.
        Me.txtExampleA.LoadFile("ExampleA.doc")
        Me.txtExampleB.LoadFile("ExampleB.doc")
        Me.txtExampleC.LoadFile("ExampleC.doc")
        Me.txtExampleD.LoadFile("ExampleD.doc")
        Me.txtExampleE.LoadFile("ExampleE.doc")
        Me.txtExampleF.LoadFile("ExampleF.doc")

    End Sub

    Private Sub ExampleMenu_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any resize, including minimize or restore, is turned back into maximized.
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub cbExampleA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExampleA.Click
        ' HideForms runs before Show so that call cannot hide the form being shown.
        MyParent.HideForms()
        MyParent.Example_A1.Show()
    End Sub

    Private Sub cbExampleB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExampleB.Click
        MyParent.HideForms()
        MyParent.Example_B1.Show()
    End Sub

    Private Sub cbExampleC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExampleC.Click
        MyParent.HideForms()
        MyParent.Example_C1.Show()
    End Sub

    Private Sub cbExampleD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExampleD.Click
        MyParent.HideForms()
        MyParent.Example_D1.Show()
    End Sub

    Private Sub cbExampleE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExampleE.Click
        MyParent.HideForms()
        MyParent.Example_E1.Show()
    End Sub

    Private Sub cbExampleF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExampleF.Click
        MyParent.HideForms()
        MyParent.Example_F1.Show()
    End Sub

End Class
