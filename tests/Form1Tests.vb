' Form1's jobs, each run as the program joins it, with Form1 made behind the licence check.
Public Class Form1Tests

    <Fact>
    Public Sub StartMakesForm1TheMainFormWithItsResources()
        Dim application As New Favorites_Manager.My.MyApplication
        ' OnCreateMainForm and MainForm are protected, so reflection calls them as startup would;
        ' the checks then show that Form1 was built with its icon and images loaded from
        ' resources.
        GetType(ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", NonPublic).Invoke(application, Nothing)
        Dim main = CType(GetType(ApplicationServices.WindowsFormsApplicationBase).GetProperty("MainForm", NonPublic).GetValue(application), Form1)
        Assert.NotNull(main.Icon)
        Assert.NotNull(main.btnGoIE.Image)
        Assert.NotNull(main.ExitToolStripMenuItem.Image)
    End Sub

    <Fact>
    Public Sub RefreshListsEachFavoriteWithItsAddressAndTheCount()
        Dim folder = MakeFavorites("a", "b")
        ' These two files are not .url files, yet they are still listed and counted. The header
        ' reads 4 (a, b and these two), and their address columns are empty.
        File.WriteAllText(folder & "desktop.ini", "[.ShellClassInfo]")
        File.WriteAllText(folder & "Thumbs.db", "")
        Dim form = OpenForm1(folder)
        Assert.Equal({"a", "b", "desktop.ini", "Thumbs.db"}, Names(form.ListViewFavorites))
        Assert.Equal("http://b.example/", form.ListViewFavorites.FindItemWithText("b").SubItems(1).Text)
        Assert.Equal("", form.ListViewFavorites.FindItemWithText("desktop.ini").SubItems(1).Text)
        Assert.Equal("", form.ListViewFavorites.FindItemWithText("Thumbs.db").SubItems(1).Text)
        Assert.Equal("Favorite File Name (4)", form.ListViewFavorites.Columns(0).Text)
    End Sub

    ''' <summary>
    ''' Links is empty and News holds two files, so News shows a file count of "2". Folder names are
    ''' shown with a leading "/".
    ''' </summary>
    <Fact>
    Public Sub LoadListsTheFoldersWithTheirNumberOfFilesAndTheCount()
        Dim folder = MakeFavorites()
        Directory.CreateDirectory(folder & "Links")
        Directory.CreateDirectory(folder & "News")
        File.WriteAllText(folder & "News/a.url", "")
        File.WriteAllText(folder & "News/b.url", "")
        UseFolder(folder)
        Using form As New Form1
            ' Show raises Load, which first shows the invalid-licence notice; answering No
            ' continues without registering.
            Run(AddressOf form.Show, Reply(DialogResult.No))
            Assert.Equal({"/Links", "/News"}, Names(form.ListViewFolders))
            Assert.Equal("2", form.ListViewFolders.FindItemWithText("/News").SubItems(1).Text)
            Assert.Equal("Existing Folders (2)", form.ListViewFolders.Columns(0).Text)
        End Using
        ' When the folder does not exist, Load shows a second window, "Favorites Folder Path
        ' Error", which is Seen(1) after the licence notice. The folders list then stays empty.
        UseFolder(folder & "Gone\")
        Using form As New Form1
            Run(AddressOf form.Show, Reply(DialogResult.No), Reply(DialogResult.OK))
            Assert.StartsWith("Favorites Folder Path Error", Seen(1))
            Assert.Empty(form.ListViewFolders.Items)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteCheckedDeletesEveryCheckedFavorite()
        Dim folder = MakeFavorites("a", "b", "c", "d")
        Dim form = OpenForm1(folder)
        ' Check sets every item's Checked state from the name list, so d stays unchecked.
        Check(form.ListViewFavorites, "a", "b", "c")
        ' No answers are given here, so deleting checked favorites must open no window; an
        ' unexpected window would fail the test in Run.
        Click(form.btnDeleteChecked)
        Assert.Equal({"d"}, Names(form.ListViewFavorites))
        ' Both the list and the disk must agree: only d.url is left in the folder.
        Assert.Equal({"d.url"}, Directory.GetFiles(folder).Select(Function(file) Path.GetFileName(file)))
    End Sub

    <Fact>
    Public Sub DeleteCheckedWithNoneCheckedSaysSoAndDeletesNothing()
        Dim folder = MakeFavorites("a")
        Dim form = OpenForm1(folder)
        ' With nothing checked, a notice is shown and answered OK, and the file stays on disk.
        Click(form.btnDeleteChecked, Reply(DialogResult.OK))
        Assert.StartsWith("No Favorite Selected Notice: Must select a Fav", Seen(0))
        Assert.True(File.Exists(folder & "a.url"))
    End Sub

    <Fact>
    Public Sub DeleteCheckedAndDeleteAllDeleteInTheFolderShownAfterChangeFolder()
        Dim main = MakeFavorites("a", "b", "c")
        Dim other = MakeFavorites("a", "b", "c")
        Dim form = OpenForm1(main)
        ' Setting SelectedPath before the click makes the folder dialog, when answered OK, choose
        ' other.
        form.fbdChangeFolder.SelectedPath = other
        Click(form.btnChangeFolder, Reply(DialogResult.OK))
        Check(form.ListViewFavorites, "a")
        Click(form.btnDeleteChecked)
        Assert.False(File.Exists(other & "a.url"))
        ' Delete All asks for confirmation, answered Yes. Because main keeps its three files while
        ' other is emptied, both delete buttons act on the folder now shown, not on the saved
        ' setting.
        Click(form.btnDeleteAll, Reply(DialogResult.Yes))
        Assert.Empty(form.ListViewFavorites.Items)
        Assert.Empty(Directory.GetFiles(other))
        Assert.Equal(3, Directory.GetFiles(main).Length)
    End Sub

    <Fact>
    Public Sub MoveMovesEveryCheckedFavoriteToTheChosenFolder()
        Dim folder = MakeFavorites("a", "b", "c", "d")
        Directory.CreateDirectory(folder & "Links")
        Dim form = OpenForm1(folder)
        Check(form.ListViewFavorites, "a", "b", "c")
        ' The move dialog is answered OK with Links chosen, so the three checked files go there.
        form.fbdMove.SelectedPath = folder & "Links"
        Click(form.btnMove, Reply(DialogResult.OK))
        Assert.Equal({"d"}, Names(form.ListViewFavorites))
        ' Links is the only subfolder, so it is item 0. Its count rising from 0 to 3 shows the
        ' folders list is read again after the move.
        Assert.Equal("3", form.ListViewFolders.Items(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub MoveWithNoneCheckedSaysSoAndMovesNothing()
        Dim form = OpenForm1(MakeFavorites("a"))
        Click(form.btnMove, Reply(DialogResult.OK))
        ' The exact wording is checked, so changing this message text breaks the test.
        Assert.Equal("Invalid Favorite Selection: You must select 1 or more favorites to move", Seen(0))
        Assert.Equal({"a"}, Names(form.ListViewFavorites))
    End Sub

    <Fact>
    Public Sub RenameRenamesTheCheckedFavoriteThroughTheRenameForm()
        Dim folder = MakeFavorites("a", "b")
        Dim form = OpenForm1(folder)
        Check(form.ListViewFavorites, "a")
        ' The answer drives the Rename form itself. The form must show the old name without
        ' ".url". The padded " news " must become news.url, so the new name is trimmed and the
        ' extension added back.
        Click(form.btnRename, Sub(window)
                                  Dim rename = CType(window, Rename)
                                  Assert.Equal("a", rename.txtOldName.Text)
                                  rename.txtNewName.Text = " news "
                                  rename.btnOK.PerformClick()
                              End Sub)
        Assert.Equal({"b", "news"}, Names(form.ListViewFavorites))
        Assert.True(File.Exists(folder & "news.url"))
    End Sub

    <Fact>
    Public Sub RenameWithTwoCheckedOrToATakenNameSaysSoAndRenamesNothing()
        Dim form = OpenForm1(MakeFavorites("a", "b"))
        Check(form.ListViewFavorites, "a", "b")
        ' Two checked favorites give a message ending in "Only one!" before any form opens.
        Click(form.btnRename, Reply(DialogResult.OK))
        Assert.EndsWith("Only one!", Seen(0))
        ' Check unchecks b again, leaving only a checked.
        Check(form.ListViewFavorites, "a")
        ' Renaming a to the existing name b shows "File Rename Error" as Seen(1), after the Rename
        ' form at Seen(0), and both files keep their names.
        Click(form.btnRename, Sub(window)
                                  CType(window, Rename).txtNewName.Text = "b"
                                  CType(window, Rename).btnOK.PerformClick()
                              End Sub, Reply(DialogResult.OK))
        Assert.StartsWith("File Rename Error", Seen(1))
        Assert.Equal({"a", "b"}, Names(form.ListViewFavorites))
    End Sub

    <Fact>
    Public Sub DeleteCheckedFoldersDeletesThemWithTheirContents()
        Dim folder = MakeFavorites()
        For Each name In {"A", "B", "C", "D"}
            Directory.CreateDirectory(folder & name)
            File.WriteAllText(folder & name & "/x.url", "")
        Next
        Dim form = OpenForm1(folder)
        ' OpenForm1 skips Load, so the folders list is filled here by answering the New Folder
        ' dialog OK, which reads the folders again.
        Click(form.btnNewFolder, Reply(DialogResult.OK))
        Check(form.ListViewFolders, "/A", "/B", "/C")
        ' No confirmation is answered, so folders holding files are deleted without a prompt. Only
        ' D remains, both in the list and on disk.
        Click(form.btnDeleteFolder)
        Assert.Equal({"/D"}, Names(form.ListViewFolders))
        Assert.Equal({"D"}, Directory.GetDirectories(folder).Select(Function(dir) Path.GetFileName(dir)))
    End Sub

    <Fact>
    Public Sub ChangeFolderListsTheChosenFoldersFavorites()
        Dim other = MakeFavorites("x", "y")
        Dim form = OpenForm1(MakeFavorites("a"))
        ' The dialog returns the path without a trailing backslash, while the text box is expected
        ' to show it with one.
        form.fbdChangeFolder.SelectedPath = other.TrimEnd("\"c)
        Click(form.btnChangeFolder, Reply(DialogResult.OK))
        Assert.Equal(other, form.txtFavFolder.Text)
        Assert.Equal({"x", "y"}, Names(form.ListViewFavorites))
    End Sub

    <Fact>
    Public Sub NewFolderReadsTheFoldersAgainAfterTheDialog()
        Dim folder = MakeFavorites()
        Dim form = OpenForm1(folder)
        ' The answer creates a folder while the dialog is open and then closes the dialog with OK,
        ' so the list read afterwards shows /Made.
        Click(form.btnNewFolder, Sub(window)
                                     Directory.CreateDirectory(folder & "Made")
                                     window.DialogResult = DialogResult.OK
                                 End Sub)
        Assert.Equal({"/Made"}, Names(form.ListViewFolders))
        Directory.CreateDirectory(folder & "Cancelled")
        ' After Cancel the folders are not read again, so Cancelled is missing from the list even
        ' though it exists on disk.
        Click(form.btnNewFolder, Reply(DialogResult.Cancel))
        Assert.Equal({"/Made"}, Names(form.ListViewFolders))
    End Sub

    <Fact>
    Public Sub BrowserButtonsHandTheCheckedFavoritesAddressToTheBrowser()
        Dim log = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("FAVORITES_BROWSER_LOG", log)
        Dim form = OpenForm1(MakeFavorites("a", "b"))
        ' With nothing checked, the Chrome button shows a notice; once b is checked, none of the
        ' three buttons opens a window.
        Click(form.btnGoChrome, Reply(DialogResult.OK))
        Assert.StartsWith("No Favorite Selected Notice: Must select one Fav", Seen(0))
        Check(form.ListViewFavorites, "b")
        Click(form.btnGoIE)
        Click(form.btnGoChrome)
        Click(form.btnGoFirefox)
        Dim expected = {"iexplore.exe http://b.example/", "chrome.exe http://b.example/", "firefox.exe http://b.example/"}
        ' Launches may finish after the clicks return, so the test waits up to 100 × 50 ms, which
        ' is 5 seconds, for three lines. It then compares the lines sorted, because their order
        ' can vary.
        For wait = 1 To 100
            If File.ReadAllLines(log).Length >= 3 Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Equal(expected.OrderBy(Function(line) line), File.ReadAllLines(log).OrderBy(Function(line) line))
    End Sub

    <Fact>
    Public Sub DemoModeListsAtMost15FavoritesAndDisablesBothDeleteButtons()
        ' Sixteen favorites, f1 to f16, one more than the 15 that demo mode lists.
        UseFolder(MakeFavorites(Enumerable.Range(1, 16).Select(Function(n) "f" & n).ToArray))
        Using form As New Form1
            Run(AddressOf form.Show, Reply(DialogResult.No))
            Assert.StartsWith("Invalid License Notice", Seen(0))
            ' The header counts the 15 listed items, not the 16 files on disk.
            Assert.Equal(15, form.ListViewFavorites.Items.Count)
            Assert.Equal("Favorite File Name (15)", form.ListViewFavorites.Columns(0).Text)
            Assert.False(form.btnDeleteChecked.Enabled Or form.btnDeleteFolder.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RegisteringAsksAgainForBadEmailsAndCancelGivesDemoMode()
        UseFolder(MakeFavorites("a"))
        ' enter builds an answer that fills both email boxes of the register form and presses OK.
        Dim enter = Function(email1 As String, email2 As String) As Action(Of Form)
                        Return Sub(window)
                                   Dim form = CType(window, register)
                                   form.txtEmail1.Text = email1
                                   form.txtEmail2.Text = email2
                                   form.btnOK.PerformClick()
                               End Sub
                    End Function
        Using form As New Form1
            ' The windows alternate between the register form and a message answered OK, so the
            ' messages fall at Seen(2), 4, 6 and 8 after the licence notice at Seen(0). The third
            ' pair, "me@mail" and " ME@MAIL ", is reported as lacking a '.' rather than as a
            ' mismatch, so the comparison ignores case and surrounding spaces.
            Run(AddressOf form.Show, Reply(DialogResult.Yes),
                enter("me@mail.example", "you@mail.example"), Reply(DialogResult.OK),
                enter("me.mail.example", "me.mail.example"), Reply(DialogResult.OK),
                enter("me@mail", " ME@MAIL "), Reply(DialogResult.OK),
                Sub(window) CType(window, register).btnCancel.PerformClick(), Reply(DialogResult.OK))
            Assert.Contains("do not match", Seen(2))
            Assert.Contains("lacks a '@'", Seen(4))
            Assert.Contains("lacks a '.'", Seen(6))
            Assert.StartsWith("Registration Cancel", Seen(8))
            ' After cancelling registration the form stays in demo mode, with deleting disabled.
            Assert.False(form.btnDeleteChecked.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FavoritesFolderPathSavedInMiscEndsInBackslashAndIsListedNext()
        Dim other = MakeFavorites("x")
        Using form = OpenForm1(MakeFavorites("a"))
            ' The menu item opens Misc without blocking, so the form is found among the open forms
            ' and driven directly.
            form.FavoritesFolderPathToolStripMenuItem.PerformClick()
            Dim settings = Application.OpenForms.OfType(Of Misc).Single
            settings.txtFavoritesFolderPath.Text = other.TrimEnd("\"c)
            ' Save closes Misc, and the saved path gets back the trailing backslash that TrimEnd
            ' removed.
            Click(settings.btnSave)
            Assert.True(settings.IsDisposed)
            Assert.Equal(other, Favorites_Manager.My.MySettings.Default.FavoritesFolderPathMain)
            ' Refreshing reads the newly saved setting, so the favorites of other are listed.
            Click(form.btnGetFavorites)
            Assert.Equal({"x"}, Names(form.ListViewFavorites))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersion()
        Using form As New Form1
            ' About also opens without blocking; its title and version come from the assembly
            ' info.
            form.AboutToolStripMenuItem.PerformClick()
            Dim about = Application.OpenForms.OfType(Of about).Single
            Assert.Equal("Favorites Manager", about.lblTitle.Text)
            Assert.Equal("Version 1.0.0.0", about.lblVersion.Text)
            Click(about.btnOK)
            Assert.True(about.IsDisposed)
        End Using
    End Sub

End Class
