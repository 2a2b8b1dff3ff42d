''' <summary>
''' About box that shows the program's title and version from the application's assembly info; OK
''' closes it.
''' </summary>
Public Class about

    Private Sub about_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub

End Class
