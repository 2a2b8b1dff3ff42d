<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Uses the program as a person would: makes a favorites folder, raises a control's Click as the
' program joins it, and answers each modal window that a job opens (message box, folder dialog,
' form), in turn, noting what each one said.
Friend Module UI

    Friend ReadOnly NonPublic As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' What the modal windows said, in order: "caption: text" for a message box, else the caption.
    Friend Seen As New List(Of String)

    ' A new folder named Favorites holding a .url file for each name, with http://name.example/
    ' as its address; returned with "\" at its end, as the program writes its folder paths.
    Friend Function MakeFavorites(ParamArray names As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "Favorites")
        Directory.CreateDirectory(folder)
        For Each name In names
            File.WriteAllText(Path.Combine(folder, name & ".url"), "[InternetShortcut]" & vbCrLf & "URL=http://" & name & ".example/" & vbCrLf)
        Next
        Return folder & "\"
    End Function

    ' Points the program at folder, for a user whose settings are upgraded already (Form1_Load's
    ' first upgrade reads them again from disk).
    Friend Sub UseFolder(folder As String)
        Favorites_Manager.My.MySettings.Default.SettingsUpgraded = True
        Favorites_Manager.My.MySettings.Default.FavoritesFolderPathMain = folder
    End Sub

    ' Form1 on the given folder, made without its Load (so behind the licence check), listed by its refresh button.
    Friend Function OpenForm1(folder As String) As Favorites_Manager.Form1
        UseFolder(folder)
        Dim form As New Favorites_Manager.Form1
        Click(form.btnGetFavorites)
        Return form
    End Function

    Friend Sub Check(list As ListView, ParamArray names As String())
        For Each item As ListViewItem In list.Items
            item.Checked = names.Contains(item.Text)
        Next
    End Sub

    Friend Function Names(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(item) item.Text).OrderBy(Function(name) name).ToArray
    End Function

    Friend Sub Click(control As Control, ParamArray answers As Action(Of Form)())
        Run(Sub() GetType(Control).GetMethod("OnClick", NonPublic).Invoke(control, {EventArgs.Empty}), answers)
    End Sub

    Friend Function Reply(result As DialogResult) As Action(Of Form)
        Return Sub(window) window.DialogResult = result
    End Function

    ' Runs job, answering the modal windows it opens with answers, one each; a window that has no
    ' answer left is cancelled, and the test fails, as it does on an error that the job leaves unhandled.
    Friend Sub Run(job As Action, ParamArray answers As Action(Of Form)())
        Seen.Clear()
        Dim waiting As New Queue(Of Action(Of Form))(answers)
        Dim answered As Form = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim window = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f IsNot answered)
                If window Is Nothing Then Return
                answered = window
                Dim text = window.GetType().GetField("msgbox_text", NonPublic)?.GetValue(window)
                Seen.Add(window.Text & If(text Is Nothing, "", ": " & text.ToString))
                If waiting.Count = 0 Then
                    window.DialogResult = DialogResult.Cancel
                Else
                    waiting.Dequeue()(window)
                End If
            End Sub
        Dim unhandled As Threading.ThreadExceptionEventHandler = Sub(sender, e) Seen.Add("Unhandled: " & e.Exception.Message)
        AddHandler Application.ThreadException, unhandled
        timer.Start()
        Try
            job()
        Finally
            timer.Dispose()
            RemoveHandler Application.ThreadException, unhandled
        End Try
        Assert.True(waiting.Count = 0, "Windows answered: " & String.Join(" | ", Seen))
        Assert.Equal(answers.Length, Seen.Count)
    End Sub

End Module
