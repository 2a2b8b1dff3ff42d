Option Explicit On 'Helps in program debugging by ensuring variables are declared with a type other than Variant
Imports System.Security.Cryptography
Imports System.IO
Imports System.ComponentModel
Public Class Form1

    ''' <summary>
    ''' Demo flag. LicenseVerify sets it when the license check fails and the user declines to
    ''' register, and MakeLicense sets it when registration fails or is cancelled. Form1_Load reads
    ''' it to disable the two delete buttons, and GetFavorites reads it to stop listing after
    ''' fifteen files.
    ''' </summary>
    Private bIsDemoVersion = False
    ''' <summary>
    ''' Holds four comma-separated MD5 hex digests built by GetLicenseHash. It is compared against,
    ''' and saved into, the HanSys32 setting.
    ''' </summary>
    Private sLicenseHash As String
    ''' <summary>
    ''' Written by GetDriveSerialNumber and read straight afterwards by GetLicenseHash. It stays 0
    ''' if the drive lookup fails.
    ''' </summary>
    Private iDriveSerial As Integer
    ''' <summary>
    ''' Resolved once when the form is constructed. It has no trailing backslash, so each use
    ''' appends one.
    ''' </summary>
    Private sFavoritesPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
    ''' <summary>
    ''' Once btnChangeFolder_Click sets this, it stays True for the rest of the session. From then
    ''' on GetFavorites lists sNewFolderPath instead of the saved settings path.
    ''' </summary>
    Private bHasFolderChanged As Boolean = False
    Private sNewFolderPath As String

    ''' <summary>
    ''' Startup order matters. Settings are migrated first, then the license is checked so that
    ''' bIsDemoVersion is final before the buttons are disabled and before GetFavorites applies the
    ''' fifteen-file limit.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Check to see if the user's settings need to be upgraded using this account's configuration
        If My.Settings.SettingsUpgraded = False Then
            ' Upgrade copies settings saved by an earlier build of the application. The
            ' SettingsUpgraded flag is then saved as True, so this copy happens only on the first
            ' run after an update.
            My.Settings.Upgrade()
            My.Settings.SettingsUpgraded = True
            My.Settings.Save()
        End If

        LicenseVerify()

        If My.Settings.FavoritesFolderPathMain = "" Then
            ' The trailing backslash is required because every other routine builds file paths by
            ' plain concatenation of folder & name & ".url".
            My.Settings.FavoritesFolderPathMain = (sFavoritesPath & "\")
            txtFavFolder.Text = My.Settings.FavoritesFolderPathMain
            My.Settings.Save()
        End If

        ' A stored path that does not contain the substring "orite" is also reset to the Favorites
        ' special folder. Any custom main folder outside such a path is therefore discarded at
        ' each start.
        If (My.Settings.FavoritesFolderPathMain.Contains("orite") = False) Then
            My.Settings.FavoritesFolderPathMain = (sFavoritesPath & "\")
            txtFavFolder.Text = My.Settings.FavoritesFolderPathMain
            My.Settings.Save()
        End If

        If (bIsDemoVersion = True) Then ' Don't allow delete
            btnDeleteChecked.Enabled = False
            btnDeleteFolder.Enabled = False
        End If

        GetFavorites()
        GetFolders()


    End Sub

    ''' <summary>
    ''' Fills the folder list with one row per direct subfolder of the saved main Favorites path.
    ''' Each row shows the number of files directly inside that subfolder; nested folders are not
    ''' counted. It always uses the settings path, not a folder picked with btnChangeFolder.
    ''' </summary>
    Private Sub GetFolders()
        ' Get list of folders in favorites
        ListViewFolders.Items.Clear()
        ' Assigning Nothing to an Int32 gives 0, so both counters start at zero.
        Dim count As Int32 = Nothing
        Dim foldercount As Int32 = Nothing
        Dim indexvalue As Integer

        Dim sMainFavFolder As String = My.Settings.FavoritesFolderPathMain
        ' If the saved main folder is missing, the list stays empty and the header is not updated.
        If Directory.Exists(sMainFavFolder) = False Then Exit Sub
        For Each Folder As String In System.IO.Directory.GetDirectories(sMainFavFolder)
            ' The row label is the text after "orites\", which is seven characters long. For
            ' example, "C:\Users\me\Favorites\News" gives IndexOf at the "o" of "orites\", and
            ' Substring(index + 7) yields "News".
            indexvalue = Folder.IndexOf("orites\")
            Dim sFilesInFolder As String() = System.IO.Directory.GetFiles(Folder)
            For Each sFile As String In sFilesInFolder
                count = count + 1

            Next
            ListViewMakeFolderRow(Folder.Substring(indexvalue + 7), CStr(count))
            foldercount = foldercount + 1
            ' Reset per folder so each row shows only its own file count.
            count = 0
        Next

        ListViewFolders.Columns(0).Text = "Existing Folders (" & foldercount.ToString & ")"

    End Sub

    ''' <summary>
    ''' Lists every file in the current favorites folder as a name/URL row. The folder is the saved
    ''' main path, or the path chosen in btnChangeFolder_Click once bHasFolderChanged is True. It
    ''' also writes that folder into txtFavFolder, which the delete, move and rename handlers later
    ''' read as their base path.
    ''' </summary>
    Private Sub GetFavorites()
        Dim DI As IO.DirectoryInfo
        Dim FI As IO.FileInfo
        Dim iTotalFavs As Integer
        Dim iExtLen As Integer
        Dim iLinkPos As Integer
        Dim sLine As String
        Dim sFavFolder As String = ""
        Dim sURL As String = ""
        Dim favcount As Integer = 0

        If bHasFolderChanged = False Then
            txtFavFolder.Text = My.Settings.FavoritesFolderPathMain
            sFavFolder = My.Settings.FavoritesFolderPathMain
        Else
            txtFavFolder.Text = sNewFolderPath
            sFavFolder = sNewFolderPath
        End If

        'Clear contents of window
        ListViewFavorites.Items.Clear()

        ' The list has already been cleared at this point, so a missing folder leaves an empty
        ' list with the previous header text.
        If Directory.Exists(sFavFolder) = False Then
            MessageBox.Show("Unable to locate usual location for Favorites folder" & vbCrLf _
                            & "Please go to Misc Settings and set folder paths", _
                            "Favorites Folder Path Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Create the information object.
        DI = New IO.DirectoryInfo(sFavFolder)

        iTotalFavs = 0
        iExtLen = 0
        Dim sFn As String = ""
        Dim sLink As String = ""
        ' Display files by enumerating the array.
        For Each FI In DI.GetFiles
            sLink = ""
            ' Display a file. Use the FileInfo class.
            Dim sr As StreamReader = FI.OpenText()
            Do While sr.Peek() >= 0
                sLine = sr.ReadLine()
                ' If a file has several "URL=" lines, the last one wins because sLink is
                ' overwritten on each match.
                If sLine.StartsWith("URL=") Then
                    sLink = sLine.Substring(4)
                End If
            Loop
            sr.Close()


            sFn = FI.Name
            'Remove '.url' from file name
            If sFn.EndsWith(".url") Then
                ' IndexOf finds the first ".url", so "a.url.url" becomes "a". The other handlers
                ' rebuild the file name as text & ".url", which only round-trips for names with a
                ' single ".url" suffix.
                iExtLen = sFn.IndexOf(".url")
                sFn = sFn.Remove(iExtLen)
            End If
            ListViewMakeFavRow(sFn, sLink) 'Fill up Favorites Listview

            favcount = favcount + 1
            ' In demo mode the fifteenth file is added, favcount becomes 15, which is greater than
            ' 14, and the loop stops. The header then shows 15.
            If bIsDemoVersion = True And favcount > 14 Then
                iTotalFavs = 15
                Exit For
            End If
            ' Outside demo mode this counts every listed file.
            iTotalFavs = iTotalFavs + 1

        Next

        ListViewFavorites.Columns(0).Text = "Favorite File Name (" & iTotalFavs.ToString & ")"

    End Sub

    Private Sub ListViewMakeFavRow(FavName As String, Website As String)
        ' Use ListView to create a row
        Dim item As ListViewItem = ListViewFavorites.Items.Add(FavName)
        item.SubItems.Add(Website)
    End Sub
    Private Sub ListViewMakeFolderRow(FolderName As String, QTY As String)
        ' Use ListView to create a row
        Dim item As ListViewItem = ListViewFolders.Items.Add(FolderName)
        item.SubItems.Add(QTY)
    End Sub
    Private Sub btnGetFavorites_Click(sender As System.Object, e As System.EventArgs) Handles btnGetFavorites.Click
        GetFavorites()
    End Sub

    ''' <summary>
    ''' Sends each checked favorite's file to the Recycle Bin, then reloads both lists. The file
    ''' path is txtFavFolder text plus item name plus ".url", so it relies on the trailing backslash
    ''' that GetFavorites and the folder handlers keep in that text.
    ''' </summary>
    Private Sub btnDeleteChecked_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteChecked.Click
        Dim sFavFolder As String = ""
        If ListViewFavorites.CheckedItems.Count = 0 Then
            MessageBox.Show("Must select a Fav by checking a box", _
                                  "No Favorite Selected Notice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        sFavFolder = txtFavFolder.Text.Trim
        Try
            ' The loop runs over a ToList copy so that removing rows inside it does not disturb
            ' the enumeration.
            For Each myItemView As ListViewItem In ListViewFavorites.Items.Cast(Of ListViewItem).ToList
                If myItemView.Checked Then
                    Dim sText As String = myItemView.Text
                    ' With UIOption.AllDialogs the shell shows its confirmation. If the user
                    ' cancels, an OperationCanceledException is thrown, which the Catch reports,
                    ' and the remaining checked items are not processed.
                    My.Computer.FileSystem.DeleteFile(sFavFolder & sText & ".url", Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                    ListViewFavorites.Items.Remove(myItemView) 'Remove from listview
                End If

            Next
            GetFavorites()
            GetFolders()
        Catch ex As Exception
            MessageBox.Show("An error occurred deleting your file(s)" & vbCrLf _
                            & "Error is: " & ex.Message, _
                            "File Deletion Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the first checked favorite's URL column in the named browser executable. The two
    ''' handlers below repeat this with a different executable.
    ''' </summary>
    Private Sub btnIE_Click(sender As Object, e As EventArgs) Handles btnGoIE.Click
        Dim processInfo As ProcessStartInfo = New ProcessStartInfo
        processInfo.FileName = "iexplore.exe"
        Dim i As Integer

        If ListViewFavorites.CheckedItems.Count = 0 Then
            MessageBox.Show("Must select one Fav by checking a box", _
                                  "No Favorite Selected Notice", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            Dim s As String = ListViewFavorites.CheckedItems(0).SubItems(1).Text
            ' The argument starts at the first "http" in the stored URL text. If there is none,
            ' IndexOf returns -1, Substring(-1) throws, and the Catch shows the error.
            i = s.IndexOf("http")
            s = s.Substring(i)
            processInfo.Arguments = s
            Process.Start(processInfo)
        Catch ex As Exception
            MessageBox.Show("An error occurred viewing your file" & vbCrLf _
                            & "Error is: " & ex.Message, _
                            "File View Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonGoChrome_Click(sender As Object, e As EventArgs) Handles btnGoChrome.Click
        Dim processInfo As ProcessStartInfo = New ProcessStartInfo
        processInfo.FileName = "chrome.exe"
        Dim i As Integer

        If ListViewFavorites.CheckedItems.Count = 0 Then
            MessageBox.Show("Must select one Fav by checking a box", _
                                  "No Favorite Selected Notice", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            Dim s As String = ListViewFavorites.CheckedItems(0).SubItems(1).Text
            i = s.IndexOf("http")
            s = s.Substring(i)
            processInfo.Arguments = s
            Process.Start(processInfo)
        Catch ex As Exception
            MessageBox.Show("An error occurred viewing your file" & vbCrLf _
                            & "Error is: " & ex.Message, _
                            "File View Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnGoFirefox_Click(sender As Object, e As EventArgs) Handles btnGoFirefox.Click
        Dim processInfo As ProcessStartInfo = New ProcessStartInfo
        processInfo.FileName = "firefox.exe"
        Dim i As Integer

        If ListViewFavorites.CheckedItems.Count = 0 Then
            MessageBox.Show("Must select one Fav by checking a box", _
                                  "No Favorite Selected Notice", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            Dim s As String = ListViewFavorites.CheckedItems(0).SubItems(1).Text
            i = s.IndexOf("http")
            s = s.Substring(i)
            processInfo.Arguments = s
            Process.Start(processInfo)
        Catch ex As Exception
            MessageBox.Show("An error occurred viewing your file" & vbCrLf _
                            & "Error is: " & ex.Message, _
                            "File View Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the file behind every listed row after a Yes/No prompt. File.Delete removes the
    ''' files permanently rather than sending them to the Recycle Bin, and neither list is reloaded
    ''' afterwards.
    ''' </summary>
    Private Sub btnDeleteAll_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteAll.Click
        Dim sText As String
        Dim sResult As DialogResult
        Dim sFavFolder As String = ""
        sText = ""
        sResult = MessageBox.Show("Warning, you are about to delete all cookies!" & vbCrLf _
                                  & "Proceed? Y/N", "Delete All Warning", _
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If (sResult = System.Windows.Forms.DialogResult.Yes) Then
            sFavFolder = txtFavFolder.Text.Trim
            Try
                For Each myItemView As ListViewItem In ListViewFavorites.Items.Cast(Of ListViewItem).ToList
                    sText = myItemView.Text
                    ' If one deletion throws, the loop stops. Rows already processed are gone, and
                    ' the rest stay listed.
                    File.Delete(sFavFolder & sText & ".url")
                    ListViewFavorites.Items.Remove(myItemView) 'Remove from listview
                Next
            Catch ex As Exception
                MessageBox.Show("An error occurred deleting your file(s)" & vbCrLf _
                            & "Error is: " & ex.Message, _
                            "File Deletion Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub FavoritesFolderPathToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FavoritesFolderPathToolStripMenuItem.Click
        Misc.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        about.Show()
    End Sub

    Private Sub HelpFilesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HelpFilesToolStripMenuItem.Click
        ' Process.Start with a URL hands it to the system's default handler for that scheme.
        Process.Start("http://www.favmanager-help.example/sphelp/favmanager.html")
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    ''' <summary>
    ''' Validates the license by comparing the four comma-separated parts of the saved HanSys32
    ''' setting with a freshly computed machine hash. At least three of the four must match. For
    ''' example, if only the disk serial differs, the count is 3 and the check passes.
    ''' </summary>
    Private Sub LicenseVerify()
        GetLicenseHash()
        Dim iGoodEntries As Int16 = 0
        Dim sSpiltLicense As String()
        Dim sSpiltFromAccount As String()
        Dim sAccountLicense As String()

        sSpiltLicense = Split(My.Settings.HanSys32, ",")
        sSpiltFromAccount = Split(sLicenseHash, ",")

        ' A saved value with fewer than four parts throws IndexOutOfRange on the first missing
        ' index. The empty Catch keeps the matches counted so far, so the threshold test below
        ' still runs.
        Try
            If String.Equals(sSpiltLicense(0), sSpiltFromAccount(0)) Then
                iGoodEntries = CType((iGoodEntries + 1), Int16)
            End If
            If String.Equals(sSpiltLicense(1), sSpiltFromAccount(1)) Then
                iGoodEntries = CType((iGoodEntries + 1), Int16)
            End If

            If String.Equals(sSpiltLicense(2), sSpiltFromAccount(2)) Then
                iGoodEntries = CType((iGoodEntries + 1), Int16)
            End If

            If String.Equals(sSpiltLicense(3), sSpiltFromAccount(3)) Then
                iGoodEntries = CType((iGoodEntries + 1), Int16)
            End If
        Catch ex As Exception
        Finally

        End Try

        If iGoodEntries >= 3 Then
            ' A passing check refreshes the saved hash when the month changes. This lets one
            ' changed part be absorbed into the new saved value.
            UpdateLicenseHash()
            Exit Sub
        End If
        Dim sRes As DialogResult = MessageBox.Show("Your license is not valid or" & vbCrLf & _
                                            "has not yet been registered" & vbCrLf & vbCrLf & _
                                            "Would you like to check for a license now?" & vbCrLf & vbCrLf & _
                                            "Selecting 'No' will run program in DEMO mode", _
                                            "Invalid License Notice", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)


        If (sRes = System.Windows.Forms.DialogResult.Yes) Then
            MakeLicense()
        Else
            bIsDemoVersion = True
        End If
    End Sub

    ''' <summary>
    ''' Loops on the registration dialog until the two e-mail entries match and contain "@" and ".".
    ''' It then downloads a per-address file over FTP and, on a matching first line, saves the
    ''' machine hash and renames the remote file. Every failure path except an invalid entry sets
    ''' demo mode and returns.
    ''' </summary>
    Private Sub MakeLicense()
        If My.Computer.Network.IsAvailable = False Then 'Unavailable stop
            MessageBox.Show("You must be connected to the internet," & vbCrLf & _
                            "to register the license for this product", _
                            "Internet Connection Error", MessageBoxButtons.OK)
            bIsDemoVersion = True
            Exit Sub
        End If
        Dim email1 As String = ""
        Dim email2 As String = ""
        Dim result As Int16
        Dim returnValue As String = ""
        Do
            If register.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                email1 = register.txtEmail1.Text.Trim.ToLower
                email2 = register.txtEmail2.Text.Trim.ToLower

                If String.Equals(email1, email2) Then

                    result = email1.IndexOf("@")
                    If result < 0 Then
                        MessageBox.Show("Your user name lacks a '@' symbol" & vbCrLf & _
                                        "Please revise", "Invalid Email Address", MessageBoxButtons.OK)
                        ' Continue Do shows the registration dialog again. This path and the
                        ' mismatch path are the only ones that repeat.
                        Continue Do
                    Else
                        result = email1.IndexOf(".")
                        If result < 0 Then
                            MessageBox.Show("Your user name lacks a '.' symbol" & vbCrLf & _
                                           "Please revise", "Invalid Email Address", MessageBoxButtons.OK)
                            Continue Do
                        End If
                        Try

                            Dim req As System.Net.FtpWebRequest
                            Dim resp As System.Net.FtpWebResponse
                            Dim objStream As Stream
                            Dim reader As StreamReader
                            Dim URL As String = "ftp://www.licenses.example/public_html/LicensesFM/"
                            ' The remote file is named by the trimmed, lower-cased address, so the
                            ' entry must equal the remote name exactly.
                            Dim FullPath As String = URL + email1

                            req = DirectCast(System.Net.WebRequest.Create(FullPath), System.Net.FtpWebRequest)
                            req.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
                            req.Credentials = New System.Net.NetworkCredential("YOUR_FTP_USER", "YOUR_FTP_PASSWORD")

                            resp = DirectCast(req.GetResponse(), System.Net.FtpWebResponse)
                            objStream = resp.GetResponseStream()
                            reader = New StreamReader(objStream, System.Text.Encoding.UTF8)
                            ' Only the first line of the downloaded file is read.
                            returnValue = reader.ReadLine
                            reader.Close()
                            req = Nothing
                            resp = Nothing
                            objStream.Flush()
                            objStream.Close()
                            objStream = Nothing
                        Catch ex As Exception
                            MessageBox.Show("No license accounts available at this time..." & vbCrLf & _
                                            "Please retry later" & vbCrLf & vbCrLf & _
                                            "Make sure email address entered is same as" & vbCrLf & _
                                            "the one used with the Paypal purchase" & vbCrLf & vbCrLf & _
                                            "SP will run in DEMO mode", _
                                             "Registration Account Setup Pending", MessageBoxButtons.OK)
                            bIsDemoVersion = True
                            Exit Sub
                        End Try
                        If returnValue = "" Then
                            MessageBox.Show("No license accounts available at this time..." & vbCrLf & _
                                    "Please retry later" & vbCrLf & vbCrLf & _
                                    "Make sure email address entered is same as" & vbCrLf & _
                                    "the one used with the Paypal purchase" & vbCrLf & vbCrLf & _
                                    "SP will run in DEMO mode", _
                                     "Registration Account Setup Pending", MessageBoxButtons.OK)
                            bIsDemoVersion = True
                            Exit Sub
                        End If
                        ' The string is compared with the number 12345 using VB's loose
                        ' conversion. Only a first line equal to it registers this machine. Any
                        ' other non-empty value reaches the final Exit Do without saving a hash.
                        If returnValue = 12345 Then
                            GetLicenseHash()
                            ' The hash is saved before the remote rename. A failed rename is
                            ' reported, but the local registration still stands.
                            My.Settings.HanSys32 = sLicenseHash
                            My.Settings.Save()
                            Try 'Rename to USED
                                Dim req As System.Net.FtpWebRequest
                                Dim resp As System.Net.FtpWebResponse

                                Dim URL As String = "ftp://www.licenses.example/public_html/LicensesFM/"
                                Dim FullPath As String = URL + email1
                                ' The remote file is renamed to the address plus "USED", so a
                                ' later download for the same address finds no file and lands in
                                ' the Catch above.
                                Dim stringtemp As String = email1 + "USED" 'E-mail name get "USED" tag on it
                                req = DirectCast(System.Net.WebRequest.Create(FullPath), System.Net.FtpWebRequest)

                                req.Credentials = New System.Net.NetworkCredential("YOUR_FTP_USER", "YOUR_FTP_PASSWORD")
                                req.KeepAlive = False
                                req.UseBinary = True
                                req.Method = System.Net.WebRequestMethods.Ftp.Rename
                                req.RenameTo = stringtemp

                                resp = DirectCast(req.GetResponse(), System.Net.FtpWebResponse)
                                req = Nothing
                                resp = Nothing
                            Catch ex As Exception
                                MessageBox.Show("There was an error making the license" & vbCrLf & _
                                                "Error is: " & ex.Message, _
                                      "License Error Notice", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            End Try
                            MessageBox.Show("Registration Successful!", "Registration Complete", MessageBoxButtons.OK)
                            Exit Do
                        End If
                    End If
                Else
                    MessageBox.Show("Email address do not match" & vbCrLf & "Please recheck entries", _
                                    "Invalid Email Address", MessageBoxButtons.OK)
                    Continue Do
                End If
            Else
                MessageBox.Show("Registration cancelled by user" & vbCrLf & _
                                "Application Registration Ending" & vbCrLf & vbCrLf & _
                                "SP will run in DEMO mode", "Registration Cancel", _
                                MessageBoxButtons.OK)
                bIsDemoVersion = True
                Exit Sub
            End If
            Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' Reads the C: volume serial number through late-bound COM calls on the
    ''' Scripting.FileSystemObject. It stores the absolute value in iDriveSerial. On failure it
    ''' shows the message and leaves iDriveSerial unchanged.
    ''' </summary>
    Public Sub GetDriveSerialNumber()

        Dim fso As Object
        Dim d As Object

        Try
            'Get drive information from C drive
            'This routine could be used to get drive info for any drive
            'but C is the safest as it is the one most likely to be there
            'the highest risk would be someone booting off an external
            'drive and the user's system not having a C drive
            fso = CreateObject("Scripting.FileSystemObject")
            d = fso.getdrive("C")

            ' Math.Abs makes the stored value non-negative, so its text in GetLicenseHash never
            ' has a leading minus sign.
            Me.iDriveSerial = Math.Abs(d.serialnumber) 'Drive serial number
        Catch objException As Exception
            'An error can occur if shared drives are used,
            'Users running programs with their own MapDrive command
            'Also dependent on permissions of a network drive that
            'must be accessed as the serial number is stored in 
            'drive system files and is not available if the permissions
            'do not allow access

            MsgBox(objException.Message)
        Finally
            fso = Nothing
            d = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the saved hash when the current month number differs from MonthCheck. For example,
    ''' MonthCheck 3 and today in April gives 4 ≠ 3, so the hash is recomputed and 4 is stored. A
    ''' run in the same month of a later year does not refresh it.
    ''' </summary>
    Private Sub UpdateLicenseHash()
        Dim iMonthNow As Integer = DateTime.Today.Month

        Try

            If iMonthNow <> My.Settings.MonthCheck Then 'Update 
                GetLicenseHash()

                My.Settings.HanSys32 = sLicenseHash
                My.Settings.MonthCheck = iMonthNow
                My.Settings.Save()
            End If

        Catch ex As Exception
            'Do nothing
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Builds sLicenseHash as four MD5 digests joined by commas, in this order: volume serial,
    ''' computer name, Windows ProductID from the registry, and Program Files creation time.
    ''' LicenseVerify compares the parts by position, so this order must not change.
    ''' </summary>
    Private Sub GetLicenseHash()

        Dim sVolSerial As String
        Dim sComputerName As String
        Dim sOSProductID As String
        Dim stringFiles As String
        Dim FilesDate As String
        Dim dirProgramFiles As System.IO.DirectoryInfo

        Try
            GetDriveSerialNumber()
            sVolSerial = GetHash(iDriveSerial.ToString) 'Disk serial 
            sComputerName = GetHash(My.Computer.Name.ToString) ' Computer name
            'Retrieve operating system values from the registry:
            sOSProductID = CType(My.Computer.Registry.GetValue( _
                                    "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion", _
                                    "ProductID", ""), String)
            sOSProductID = GetHash(sOSProductID)
            dirProgramFiles = New System.IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.ProgramFiles)
            ' CreationTime.ToString uses the current culture's date format, so the same folder can
            ' give a different digest under a different regional setting.
            FilesDate = GetHash(dirProgramFiles.CreationTime.ToString) 'Directory creationTime in file system
            ' If any step above throws, the empty Catch leaves sLicenseHash with whatever it held
            ' before.
            sLicenseHash = sVolSerial + "," + sComputerName + "," + sOSProductID + "," + FilesDate

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the MD5 digest of the UTF-8 bytes as 32 uppercase hex characters. BitConverter
    ''' produces pairs such as "AB-01", and the dashes are stripped. It returns "" if hashing
    ''' throws.
    ''' </summary>
    Private Function GetHash(plainText As String) As String

        Try
            'Declare needed variables:
            Dim plainByes As Byte()
            Dim hash As Byte()
            Dim md5Obj As MD5CryptoServiceProvider
            'Convert string into array of bytes:
            plainByes = System.Text.Encoding.UTF8.GetBytes(plainText)
            'Create new instance of desired HashAlgorithm Class:
            md5Obj = New MD5CryptoServiceProvider()
            'Convert to byte array using the ComputeHash method:
            hash = md5Obj.ComputeHash(plainByes)

            'Convert byte array to string & remove dash values
            Dim returnString As String = Replace(BitConverter.ToString(hash), "-", "")

            GetHash = returnString
        Catch ex As Exception
            GetHash = ""
        End Try

    End Function

    ''' <summary>
    ''' Switches the favorites list to a user-chosen folder for this session only, without saving
    ''' it. GetFavorites runs even on Cancel, which simply re-lists the current folder.
    ''' </summary>
    Private Sub btnChangeFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnChangeFolder.Click

        Dim FBDchoice As DialogResult = fbdChangeFolder.ShowDialog()
        If FBDchoice = Windows.Forms.DialogResult.OK Then
            sNewFolderPath = fbdChangeFolder.SelectedPath
            ' Appends the backslash that the file-path concatenation in the delete, move and
            ' rename handlers depends on.
            If Not sNewFolderPath.EndsWith("\") Then 'Make sure end of path designator ("\") is there
                sNewFolderPath = sNewFolderPath + "\"
            End If
            bHasFolderChanged = True
        End If
        GetFavorites()

    End Sub

    ''' <summary>
    ''' The dialog's own new-folder button is the only way a folder gets created here. The selected
    ''' path is not used, and afterwards the folder list is reloaded from the main settings path.
    ''' </summary>
    Private Sub btnNewFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnNewFolder.Click

        Dim fbd As New FolderBrowserDialog
        Dim resFolderResult As DialogResult

        fbd.RootFolder = System.Environment.SpecialFolder.UserProfile
        fbd.Description = "Click button below to make new folder" & vbCrLf & _
                          "Then click 'ok' when done"
        resFolderResult = fbd.ShowDialog

        If resFolderResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        GetFolders()

    End Sub

    ''' <summary>
    ''' Moves each checked favorite's .url file from the folder shown in txtFavFolder to a picked
    ''' folder, then reloads both lists.
    ''' </summary>
    Private Sub btnMove_Click(sender As System.Object, e As System.EventArgs) Handles btnMove.Click
        Dim sMoveFrom As String
        Dim sResult As DialogResult
        Dim sText As String
        Dim sItem As String
        Dim sMoveTo As String

        sMoveFrom = txtFavFolder.Text.Trim

        If ListViewFavorites.CheckedItems.Count = 0 Then
            MessageBox.Show("You must select 1 or more favorites to move", "Invalid Favorite Selection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        sResult = fbdMove.ShowDialog()

        If (sResult = System.Windows.Forms.DialogResult.OK) Then

            ' A backslash is appended because SelectedPath is concatenated directly with the file
            ' name.
            sMoveTo = fbdMove.SelectedPath + "\"
            Try
                For Each myItemView In ListViewFavorites.Items.Cast(Of ListViewItem).ToList
                    If myItemView.Checked Then
                        sText = myItemView.Text
                        ' File.Move throws if the target file already exists. The Catch then
                        ' reports it, and moves already done stay done.
                        File.Move(sMoveFrom + sText + ".url", sMoveTo + sText + ".url")
                        ListViewFavorites.Items.Remove(myItemView) 'Remove from listview
                    End If
                Next
                GetFavorites()
                GetFolders()
            Catch ex As Exception
                MessageBox.Show("An error occurred moving your file(s)" & vbCrLf _
                                    & "Error is: " & ex.Message, _
                                    "File Move Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sends each checked subfolder, with its contents, to the Recycle Bin. Names are resolved
    ''' against the saved main path, matching how GetFolders built the list.
    ''' </summary>
    Private Sub btnDeleteFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteFolder.Click
        Dim sFolderName As String
        Dim sMainFavFolder As String = ""
        If ListViewFolders.CheckedItems.Count = 0 Then
            MessageBox.Show("Must select a folder(s) by checking a box", _
                                  "No Folder Selected Notice", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

        sMainFavFolder = My.Settings.FavoritesFolderPathMain
        Try
            For Each myItemView As ListViewItem In ListViewFolders.Items.Cast(Of ListViewItem).ToList
                If myItemView.Checked Then
                    sFolderName = myItemView.Text
                    ' As with file deletion, cancelling the shell confirmation throws, and the
                    ' Catch reports it.
                    My.Computer.FileSystem.DeleteDirectory(sMainFavFolder & sFolderName, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                    ListViewFolders.Items.Remove(myItemView) 'Remove from listview
                End If

            Next
            GetFavorites()
            GetFolders()
        Catch ex As Exception
            MessageBox.Show("An error occurred deleting your file(s)" & vbCrLf _
                            & "Error is: " & ex.Message, _
                            "File Deletion Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Renames exactly one checked favorite's .url file in the current folder, using the name typed
    ''' into the Rename dialog.
    ''' </summary>
    Private Sub btnRename_Click(sender As System.Object, e As System.EventArgs) Handles btnRename.Click
        Dim sOldName As String
        Dim sFavFolder As String
        Dim sResult As DialogResult
        Dim sNewName As String
        If ListViewFavorites.CheckedItems.Count <> 1 Then
            MessageBox.Show("Must select 1 favorite to rename" & vbCrLf & _
                              "Only one!", "Invalid Favorite Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'record name of checked item
        sOldName = ListViewFavorites.CheckedItems(0).Text
        Rename.txtOldName.Text = sOldName
        sFavFolder = txtFavFolder.Text.Trim

        sResult = Rename.ShowDialog()
        If sResult = Windows.Forms.DialogResult.OK Then
            sNewName = Rename.txtNewName.Text.Trim
            Try
                ' RenameFile takes a bare file name as its second argument, so the new name stays
                ' in the same folder. A name containing a path separator throws, and the Catch
                ' reports it.
                My.Computer.FileSystem.RenameFile(sFavFolder & sOldName & ".url", sNewName & ".url")
            Catch ex As Exception
                MessageBox.Show("An error occurred renaming your file" & vbCrLf _
                                & "Error is: " & ex.Message, _
                                "File Rename Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Reloads the list even after a failed rename, so the rows always reflect the folder
            ' on disk.
            GetFavorites()
        End If
    End Sub

End Class
