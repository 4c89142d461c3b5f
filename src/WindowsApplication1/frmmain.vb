' A form for checking a mod's files: the user picks a source folder and a temp folder, both saved
' with SaveSetting and restored at load. Each button enables the next in turn, from source to temp
' to compare to create mod. Compare either calls Unpack after confirming the source has .pak
' files, or copies the source into a fresh temp\pakfiles folder. It then runs GetMD5Files on
' standard.md5 and zpatch1.md5 from the startup folder and deletes every existing file listed in
' ListBox2. Finally it lists what remains under pakfiles in ListBox1.
Namespace WindowsApplication1
Public Class frmmain

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnsource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsource.Click


        FolderBrowserDialog1.Description = "Select the Source Folder"

        Dim diagResult As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()


        If diagResult = DialogResult.OK Then


            ' The trailing backslash lets later code append names directly, so C:\Mods becomes
            ' C:\Mods\ and then C:\Mods\pakfiles.
            srcfolder.Text = FolderBrowserDialog1.SelectedPath & "\"

            ' Stored under the "modchecker" key and read back in frmmain_Load.
            SaveSetting("modchecker", "Source", "Path", srcfolder.Text)

            sourcefolder = srcfolder.Text
            btntemp.Enabled = True

        End If

        If FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If
    End Sub

    Private Sub btntemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btntemp.Click


        FolderBrowserDialog1.Description = "Select the Temp Folder"

        Dim diagResult As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()


        If diagResult = DialogResult.OK Then

            tmpfolder.Text = FolderBrowserDialog1.SelectedPath & "\"

            SaveSetting("modchecker", "Temp", "Path", tmpfolder.Text)

            tempfolder = tmpfolder.Text

            btncompare.Enabled = True


        End If

        If FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If
    End Sub

    Private Sub btncompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncompare.Click

        ' Disabled while the run is in progress; it is re-enabled on the no-pak exit and at the
        ' end.
        btncompare.Enabled = False

        If rb1.Checked Then


            Dim pakcount As Integer = 0
            ' GetFiles without a search option counts only .pak files directly in the source
            ' folder, not in its subfolders.
            For Each foundfile In System.IO.Directory.GetFiles(sourcefolder, "*.pak")
                pakcount = pakcount + 1

            Next

            If pakcount = 0 Then
                MessageBox.Show("No Pak files in Source Folder")

                btncompare.Enabled = True
                Exit Sub
            End If

            ListBox1.Items.Clear()
            ListBox2.Items.Clear()

            Unpack()
        Else
            lblstatus.Text = "Copying Files to Temp Folder, please wait"
            lblstatus.Refresh()
            ' Creating the folder first means DeleteDirectory always finds it and does not throw
            ' on a first run; the folder is then recreated empty.
            My.Computer.FileSystem.CreateDirectory(tempfolder & "pakfiles")
            My.Computer.FileSystem.DeleteDirectory(tempfolder & "pakfiles", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)

            My.Computer.FileSystem.CreateDirectory(tempfolder & "pakfiles")

            ' Overwrite is True, so files with the same name in the target are replaced.
            My.Computer.FileSystem.CopyDirectory(sourcefolder, tempfolder & "pakfiles", True)

            'copy files from source to temp dir

            ListBox1.Items.Clear()
            ListBox2.Items.Clear()

        End If

        prgbar.Value = 0


        ' StartupPath normally has no trailing backslash, so one is added before the .md5 names
        ' are appended.
        If Not appPathFilename.EndsWith("\") Then appPathFilename = appPathFilename & "\"


        GetMD5Files(appPathFilename & "standard.md5")
        ' zpatch is 1 only during the zpatch1.md5 call and is set back to 0 right after it.
        zpatch = 1
        GetMD5Files(appPathFilename & "zpatch1.md5")

        zpatch = 0

        lblstatus.Text = "Deleting un-needed Files"
        lblstatus.Refresh()
        prgbar.Value = 0
        Me.Refresh()

        MessageBox.Show("Scan Completed")


        For i As Integer = 0 To ListBox2.Items.Count - 1

            ' Each ListBox2 entry is used as a file path, and paths that no longer exist are
            ' skipped.
            If My.Computer.FileSystem.FileExists(ListBox2.Items.Item(i)) Then

                My.Computer.FileSystem.DeleteFile(ListBox2.Items.Item(i))
            End If

        Next


        Dim sFile As String
        ' Lists all files left in pakfiles and its subfolders after the deletions.
        For Each sFile In System.IO.Directory.GetFiles(tempfolder & "pakfiles", "*.*", System.IO.SearchOption.AllDirectories)

            ListBox1.Items.Add(sFile)

        Next

        ListBox2.Items.Clear()

        lblstatus.Text = ""
        lblstatus.Refresh()

        btncreatemod.Enabled = True

        btncompare.Enabled = True


    End Sub

    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' If the key is missing, GetSetting returns an empty string, and btntemp is still
            ' enabled.
            sourcefolder = GetSetting("modchecker", "Source", "Path")

            srcfolder.Text = sourcefolder
            btntemp.Enabled = True
        Catch ex As Exception

        End Try

        Try
            tempfolder = GetSetting("modchecker", "Temp", "Path")
            tmpfolder.Text = tempfolder
            ' Compare is enabled only when both the source and the temp path were restored.
            If sourcefolder = vbNullString Or tempfolder = vbNullString Then

            Else
            btncompare.Enabled = True
            End If
        Catch ex As Exception

        End Try

        zpatch = 0

        rb1.Checked = True
        ' appPathFilename is set only here, so compare depends on the form having loaded first.
        appPathFilename = Application.StartupPath
    End Sub

    Private Sub btncreatemod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncreatemod.Click
        frmmod.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Application.Exit()
    End Sub
End Class
End Namespace
