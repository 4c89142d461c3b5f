' Builds a mod folder from the file paths listed in the main form's ListBox1, either packing the
' Game files into GameData.pak (rb1) or copying them loose (rb2). The create handler disables
' buttons on both forms and stages files under tempfolder Mods\<modname>. It then writes info.xml
' from this form's fields, copies the preview picture, and, if asked, clears other mod folders
' before calling Repack. The shared fields modname, Newfolder and modversion are updated by the
' name and version handlers and set again in the create handler before use. In packed mode,
' folders that must stay loose wait in tempfolder Temp during zipping and are moved back
' afterwards.
Imports System.IO
Namespace WindowsApplication1
Public Class frmmod
    Private Sub frmmod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RTB11.Text = ""
        If txtmodname.Text = "" Then txtmodname.Text = "UnNamedMod"
        ' Built from the shared modname, not the text box, so it reflects the last name taken on
        ' Leave or on create.
        Newfolder = tempfolder & "Mods\" & modname & "\"
        rb1.Checked = True
        btncreatemod.Enabled = True
        brnclosefrm.Enabled = True
    End Sub

    Private Sub brnclosefrm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnclosefrm.Click
        ' Hiding rather than closing keeps the entered name, version, picture and dialog file name
        ' for the next time the form is shown.
        Me.Hide()
    End Sub

    Private Sub btnfnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfnd.Click
        OpenFileDialog1.Title = "Please select the Mod Preview picture"
        OpenFileDialog1.ShowDialog()
        ' On cancel FileName is empty, LastIndexOf gives -1 and Remove(0, 0) changes nothing, so
        ' the next line is what clears the box.
        Dim lastslash As Integer = OpenFileDialog1.FileName.LastIndexOf(Path.DirectorySeparatorChar)
        txtmodpic.Text = OpenFileDialog1.FileName.Remove(0, lastslash + 1)
        If OpenFileDialog1.FileName = "" Then txtmodpic.Text = ""
    End Sub

    Private Sub txtmodversion_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmodversion.ValueChanged
        ' The decimal is formatted with the current culture, so 1,5 becomes 1.5 for the XML
        ' regardless of locale.
        modversiontext = txtmodversion.Value.ToString
        If modversiontext.Contains(",") Then
            modversion = modversiontext.Replace(",", ".")
        Else
            modversion = modversiontext
        End If
    End Sub

    Private Sub btncreatemod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncreatemod.Click

        ' Every trigger is disabled while the work runs on the UI thread, so a second click cannot
        ' start a parallel build over the same folders.
        btncreatemod.Enabled = False
        btnfnd.Enabled = False
        brnclosefrm.Enabled = False
        frmmain.btncompare.Enabled = False
        frmmain.btncreatemod.Enabled = False
        Me.Hide()
        frmmain.Refresh()
        ' An empty name falls back to UnNamedMod, so the mod folder path never ends in an empty
        ' segment.
        If txtmodname.Text = "" Then
            txtmodname.Text = "UnNamedMod"
            modname = txtmodname.Text
        Else
            modname = txtmodname.Text
        End If


        frmmain.lblstatus.Text = "Creating Mod"
        frmmain.lblstatus.Refresh()
        If rb1.Checked Then 'If you want to create a single PAK file 
            Dim maxnumofitems As Integer = frmmain.ListBox1.Items.Count - 1
            Try
                ' Removes any earlier build of the same mod; a missing folder throws and is
                ' ignored.
                My.Computer.FileSystem.DeleteDirectory(tempfolder & "Mods\" & modname, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception

            End Try
            My.Computer.FileSystem.CreateDirectory(tempfolder & "Mods\" & modname)
            Newfolder = tempfolder & "Mods\" & modname & "\"
            For i = 0 To maxnumofitems
                ' List entries whose file no longer exists are skipped.
                If My.Computer.FileSystem.FileExists(frmmain.ListBox1.Items(i)) Then
                    Dim path = frmmain.ListBox1.Items(i).ToString
                    ' Drops the temp folder prefix and nine more characters; for a path under
                    ' tempfolder pakfiles\, Levels\a.xml is what remains.
                    Dim modfilepath = path.Remove(0, tempfolder.Length + 9)
                    ' Paths starting with Bin32 get a Bin32\ prefix and all others a Game\ prefix,
                    ' so the copy lands at Newfolder & "Bin32\Bin32\..." or Newfolder &
                    ' "Game\...".
                    If modfilepath.StartsWith("Bin32") Then
                        modfilepath = "Bin32\" & modfilepath
                    Else
                        modfilepath = "Game\" & modfilepath
                    End If
                    My.Computer.FileSystem.CopyFile(frmmain.ListBox1.Items(i), Newfolder & modfilepath, True)
                End If
            Next

            Try
                ' Levels, Localized, Bin32 and Code are parked in tempfolder Temp so the zip below
                ' leaves them out; each move fails silently when that folder was never created.
                My.Computer.FileSystem.MoveDirectory(tempfolder & "Mods\" & modname & "\Game\Levels", tempfolder & "Temp\Game\Levels")
            Catch ex As Exception

            End Try

            Try
                My.Computer.FileSystem.MoveDirectory(tempfolder & "Mods\" & modname & "\Game\Localized", tempfolder & "Temp\Game\Localized")
            Catch ex As Exception

            End Try

            Try
                My.Computer.FileSystem.MoveDirectory(tempfolder & "Mods\" & modname & "\Bin32", tempfolder & "Temp\Bin32")
            Catch ex As Exception

            End Try
            Try
                My.Computer.FileSystem.MoveDirectory(tempfolder & "Mods\" & modname & "\Code", tempfolder & "Temp\Code")
            Catch ex As Exception

            End Try


            ' The pak is written beside the mod folder, not inside the Game folder being zipped,
            ' so the archive never lists itself.
            Dim pakfile As String = tempfolder & "\Mods\GameData.pak"
            Dim filecounting As Integer = 0

            ' Counts what is left under the mod folder after the moves, giving the divisor for the
            ' progress step.
            For Each foundfile In System.IO.Directory.GetFiles(tempfolder & "\Mods\" & modname & "\", "*.*", SearchOption.AllDirectories)
                filecounting = filecounting + 1
            Next

            With frmmain.prgbar
                .Value = 0
                .Maximum = 1000
                ' Spreads the 1000 progress units over the file count. For example, 250 files give
                ' a step of 4. With no files to pack, the step is 1000.
                .Step = 1000 / Math.Max(filecounting, 1)
                .Refresh()
            End With

            frmmain.lblstatus.Text = "Creating File"
            frmmain.lblstatus.Refresh()
            Dim ev As New ICSharpCode.SharpZipLib.Zip.FastZipEvents
            Dim z As New ICSharpCode.SharpZipLib.Zip.FastZip(ev)
            ' FastZip raises ProcessFile once per file it adds, letting the handler advance the
            ' progress bar.
            ev.ProcessFile = AddressOf ProcessFile
            z.CreateEmptyDirectories = True
            ' Only the Game folder is packed, recursing into subfolders with no file or folder
            ' filter. It is made first, as an empty list leaves it missing.
            My.Computer.FileSystem.CreateDirectory(tempfolder & "Mods\" & modname & "\Game")
            z.CreateZip(pakfile, tempfolder & "\Mods\" & modname & "\Game", True, "", "")
            z = Nothing
            ev = Nothing
            frmmain.lblstatus.Text = "File Created"
            frmmain.prgbar.Value = 0
            frmmain.prgbar.Refresh()
            Try
                ' The staged mod folder is wiped and rebuilt with only Game, so the pak becomes
                ' Game\GameData.pak.
                My.Computer.FileSystem.DeleteDirectory(tempfolder & "Mods\" & modname, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception

            End Try
            Try
                My.Computer.FileSystem.CreateDirectory(tempfolder & "Mods\" & modname & "\Game")
            Catch ex As Exception

            End Try
            Try
                My.Computer.FileSystem.MoveFile(pakfile, tempfolder & "Mods\" & modname & "\Game\GameData.pak", True)
            Catch ex As Exception

            End Try
            Try
                ' The parked folders come back in the same layout they left, beside the new pak.
                My.Computer.FileSystem.MoveDirectory(tempfolder & "Temp\Game", tempfolder & "Mods\" & modname & "\Game")
            Catch ex As Exception

            End Try
            Try
                My.Computer.FileSystem.MoveDirectory(tempfolder & "Temp\Bin32", tempfolder & "Mods\" & modname & "\Bin32")
            Catch ex As Exception

            End Try
            Try
                My.Computer.FileSystem.MoveDirectory(tempfolder & "Temp\Code", tempfolder & "Mods\" & modname & "\Code")
            Catch ex As Exception

            End Try
        End If
        ' Same copy loop as the packed path, but the files stay loose under Game and Bin32.
        If rb2.Checked Then 'For the unpacked small files - Will now copy the populated listbox data to the mod folder
            Dim maxnumofitems As Integer = frmmain.ListBox1.Items.Count - 1
            Try
                My.Computer.FileSystem.DeleteDirectory(tempfolder & "Mods\" & modname, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception

            End Try
            My.Computer.FileSystem.CreateDirectory(tempfolder & "Mods\" & modname)
            Newfolder = tempfolder & "Mods\" & modname & "\"
            For i = 0 To maxnumofitems
                If My.Computer.FileSystem.FileExists(frmmain.ListBox1.Items(i)) Then
                    Dim path = frmmain.ListBox1.Items(i).ToString
                    Dim modfilepath = path.Remove(0, tempfolder.Length + 9)
                    If modfilepath.StartsWith("Bin32") Then
                        modfilepath = "Bin32\" & modfilepath
                    Else
                        modfilepath = "Game\" & modfilepath
                    End If
                    My.Computer.FileSystem.CopyFile(frmmain.ListBox1.Items(i), Newfolder & modfilepath, True)
                End If
            Next
        End If

        frmmain.lblstatus.Text = "Cleaning Up Temp Files"
        frmmain.lblstatus.Refresh()
        Try
            ' Clears the pakfiles folder in temp; a missing folder is ignored.
            My.Computer.FileSystem.DeleteDirectory(tempfolder & "pakfiles", FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception

        End Try

        Try
            ' The picture is saved under the name shown in txtmodpic; with no picture chosen the
            ' source is empty, the copy throws and nothing is written.
            My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileName, Newfolder & txtmodpic.Text)
        Catch ex As Exception

        End Try

        frmmain.lblstatus.Text = "Creating Mod Info"
        frmmain.lblstatus.Refresh() 'Starts making the Mod Info.xml
        frmmain.btncreatemod.Enabled = False
        ' Recomputed here so the XML uses the current control value even if ValueChanged never
        ' fired.
        modversiontext = txtmodversion.Value.ToString
        If modversiontext.Contains(",") Then
            modversion = modversiontext.Replace(",", ".")
        Else
            modversion = modversiontext
        End If
        RTB11.Text = ""
        ' The placeholder text is not a real file, so Screenshot is written empty.
        If txtmodpic.Text = "Select Your Picture" Then txtmodpic.Text = ""
        ' Field values are escaped, so quotes, ampersands and angle brackets keep info.xml well formed.
        RTB11.AppendText("<?xml version=""1.0"" encoding=""utf-8""?>" & vbNewLine)
        RTB11.AppendText("<Mod Name=""" & System.Security.SecurityElement.Escape(txtmodname.Text) & """ ")
        ' The version comes from the numeric control, so it is written without escaping.
        RTB11.AppendText("Version = """ & modversion & """ ")
        RTB11.AppendText("Screenshot=""" & System.Security.SecurityElement.Escape(txtmodpic.Text) & """ ")
        RTB11.AppendText("Description=""" & System.Security.SecurityElement.Escape(txtmoddesc.Text) & """ ")
        RTB11.AppendText("url=""" & System.Security.SecurityElement.Escape(txtmodurl.Text) & """/>")
        ' PlainText saves the markup as written, without RTF formatting.
        RTB11.SaveFile(Newfolder & "info.xml", RichTextBoxStreamType.PlainText)

        Try 'Make sure the picture is saved
            My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileName, Newfolder & txtmodpic.Text)
        Catch ex As Exception
        End Try

        If cbmakezip.Checked Then
            ' Every folder under Mods except the current mod is removed, so Repack sees only this
            ' mod's folder.
            Dim mydir() As String = Directory.GetDirectories(tempfolder & "Mods", "*.*")
            For Each itemname As String In mydir
                Dim foldername As String = itemname.Substring(itemname.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                If foldername <> modname Then
                    Try
                        My.Computer.FileSystem.DeleteDirectory(tempfolder & "Mods\" & foldername, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Catch ex As Exception

                    End Try
                End If
            Next
            Repack()
        End If
        frmmain.lblstatus.Text = "Finished"
        ' Only this form's buttons and the compare button come back; the main form's create button
        ' stays disabled.
        frmmain.btncompare.Enabled = True
        btncreatemod.Enabled = True
        btnfnd.Enabled = True
        brnclosefrm.Enabled = True
    End Sub

    Private Sub txtmodname_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmodname.Leave
        ' Keeps modname in step with the box whenever focus leaves it, applying the same
        ' UnNamedMod default as the create handler.
        If txtmodname.Text = "" Then
            txtmodname.Text = "UnNamedMod"
            modname = txtmodname.Text
        Else
            modname = txtmodname.Text
        End If
    End Sub
End Class
End Namespace
