''' <summary>
''' Fills the About dialog's title and labels from the application's assembly information when the
''' form loads, and closes the dialog when OK is clicked.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        lblName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
