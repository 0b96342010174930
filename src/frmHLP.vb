''' <summary>
''' On load, shows help.htm from the strパス folder in the browser.
''' </summary>
Public Class frmHLP

    Private Sub frmHLP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.webHLP.Navigate(strパス + "\help.htm")
    End Sub
End Class
