' On the first load only (not on postback), calls Add on three inherited fields and leaves
' itable01 untouched.
Option Strict On

Partial Public Class _Default
    Inherits ApplicationBasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Me.itable02.Add()
            Me.itable03.Add()
            Me.itable04.Add()
        End If

    End Sub

End Class
