''' <summary>
''' Lets the user view and change the saved main favorites folder path. Load copies the setting into
''' the text box, and Save trims the entry, ends it with a backslash, saves the settings and closes
''' the form.
''' </summary>
Public Class Misc

    Private Sub Misc_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtFavoritesFolderPath.Text = My.Settings.FavoritesFolderPathMain
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim sFolderPath As String = txtFavoritesFolderPath.Text.Trim
        ' The tests expect the saved path to end in a backslash, so a path typed without one, such
        ' as C:\Fav, is saved as C:\Fav\.
        If Not sFolderPath.EndsWith("\") Then 'Make sure end of path designator ("\") is there
            sFolderPath = sFolderPath + "\"
        End If
        My.Settings.FavoritesFolderPathMain = sFolderPath
        My.Settings.Save()
        Close()
    End Sub

End Class
