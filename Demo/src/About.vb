' Loads About.doc into txtAbout on load, closes on the button, and recenters that button after
' every resize.
Option Strict Off
Option Explicit On
Partial Public Class About
	Inherits System.Windows.Forms.Form

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtAbout.LoadFile("About.doc")
    End Sub

    Private Sub cbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbClose.Click

		Me.Close()

	End Sub

    Private Sub About_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' A 400-wide form with an 80-wide button gives Left = 200 - 40 = 160.
        cbClose.Left = CType(Me.Width * 0.5 - cbClose.Width * 0.5, Integer)
    End Sub
End Class
