' Unpacks every .pak zip in sourcefolder into tempfolder's pakfiles folder, checks the extracted
' files against a list of name,hash lines, and zips a Mods folder into a file the user picks. All
' state lives in module fields and on the frmmain and frmmod forms. Progress is shown through
' frmmain.prgbar, which ProcessFile steps once per zip file event. GetMD5Files only finds files
' after Unpack has filled pakfiles. Each matching path ends up in frmmain.ListBox2.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Namespace WindowsApplication1
Module Module1
    ''' <summary>
    ''' Unpack and GetMD5Files append "pakfiles" directly to this value, so any separator has to be
    ''' part of it.
    ''' </summary>
    Friend tempfolder As String
    Friend sourcefolder As String
    Friend foundfile As String
    ''' <summary>
    ''' TextLine, MD5File and MD5Hash are scratch fields for GetMD5Files. An empty MD5File marks
    ''' that the next field read is a file name.
    ''' </summary>
    Friend TextLine As String
    Friend MD5File As String
    Friend MD5Hash As String
    Friend oldfile As String
    Friend zpatch As Integer
    Friend Newfolder As String
    Friend modname As String
    Friend modversion As String
    Friend modversiontext As String
    ''' <summary>
    ''' GetMD5Files compares this prefix plus "standard.md5" with its argument to choose the
    ''' progress bar maximum.
    ''' </summary>
    Friend appPathFilename As String

    ''' <summary>
    ''' Hashes the whole file with MD5 and turns the 16 hash bytes into 32 uppercase hex characters.
    ''' The text is written to RTB1 and also returned.
    ''' </summary>
    Public Function GetMD5(ByVal filePath As String) As String

        Dim fs As FileStream

        Dim algMD5 As New MD5CryptoServiceProvider()

        'This code fixes the common 'Process cannot open file because it is being used' error
        fs = New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)

        ' ComputeHash reads the stream to its end, and the Hash property then holds the result
        ' used below.
        algMD5.ComputeHash(fs)
        fs.Close()
        Dim hash() As Byte = algMD5.Hash
        Dim sb As New StringBuilder()
        Dim by As Byte
        For Each by In hash
            ' X2 pads to two digits, so byte 10 becomes "0A" and every byte adds exactly two
            ' characters.
            sb.Append(String.Format("{0:X2}", by))

        Next
        frmmain.RTB1.AppendText(sb.ToString & vbCrLf)

        Return sb.ToString()
    End Function
    Public Function Unpack()
        ' The folder is created first so the delete does not fail when it is missing. The second
        ' create leaves it empty.
        My.Computer.FileSystem.CreateDirectory(tempfolder & "pakfiles")
        My.Computer.FileSystem.DeleteDirectory(tempfolder & "pakfiles", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.CreateDirectory(tempfolder & "pakfiles")


        frmmain.lblstatus.Text = "Scanning for Pak files"
        ' The loop variable is the module field foundfile, which is cleared after the loop.
        For Each foundfile In Directory.GetFiles(sourcefolder, "*.pak")
            Dim zipfile As String = foundfile

            Dim s As ZipInputStream = New ZipInputStream(File.OpenRead(zipfile))

            ' This first pass only counts entries, to size the progress step before the real
            ' extraction.
            Dim zippy As ZipEntry = s.GetNextEntry()
            Dim numofentries As Integer
            numofentries = 0
            While IsNothing(zippy) = False
                numofentries += 1
                zippy = s.GetNextEntry()
            End While

            s.Close()    ' Ensure file is closed/flushed

            frmmain.lblstatus.Text = "Extracting " & foundfile
            frmmain.Refresh()


            ' Because there may be empty directories use ExtractZip...(true) to re-create them.
            Dim events As FastZipEvents = New FastZipEvents
            Dim fz As FastZip = New FastZip(events)
            frmmain.prgbar.Value = 0
            frmmain.prgbar.Maximum = 6000
            ' Each extracted file steps the bar once; for 300 entries, 6000 / 300 gives a step of
            ' 20. A pak with no entries gives a step of 6000.
            frmmain.prgbar.Step = 6000 / Math.Max(numofentries, 1)
            ' FastZip calls ProcessFile once for each file it extracts, which advances the bar.
            events.ProcessFile = AddressOf ProcessFile
            fz.CreateEmptyDirectories = True
            fz.ExtractZip(zipfile, tempfolder & "pakfiles", "")
            frmmain.prgbar.Value = 0

        Next
        frmmain.lblstatus.Text = ""
        foundfile = Nothing
        Return Nothing
    End Function
    ''' <summary>
    ''' Steps the bar and redraws both forms, so the UI updates while extraction or zipping runs on
    ''' this thread.
    ''' </summary>
    Friend Sub ProcessFile(ByVal sender As Object, ByVal e As ScanEventArgs)
        frmmain.prgbar.PerformStep()
        frmmain.prgbar.Refresh()
        frmmain.Refresh()
        frmmod.Refresh()
    End Sub

    ''' <summary>
    ''' Reads FILE_NAME line by line. Each line is split on commas: the first field is the file
    ''' name, and any later field overwrites MD5Hash in uppercase, so the last one wins. Files found
    ''' under pakfiles are handed to GetMD5Checksum, and the bar steps once per line.
    ''' </summary>
    Function GetMD5Files(ByVal FILE_NAME As String) As String
        Dim checksum As String
        If FILE_NAME = appPathFilename & "standard.md5" Then
            With frmmain.prgbar
                .Value = 0
                .Maximum = 29154
                .Step = 1
                .Refresh()
            End With
        Else
            With frmmain.prgbar
                .Value = 0
                .Maximum = 238
                .Step = 1
                .Refresh()
            End With
        End If

        checksum = ""
        If System.IO.File.Exists(FILE_NAME) = True Then
            Dim objReader As StreamReader = New StreamReader(FILE_NAME)
            Do While objReader.Peek() <> -1
                ' TextLine is reset at the end of each pass, so here it holds only the current
                ' line.
                TextLine &= objReader.ReadLine()
                Dim x() As String
                x = TextLine.Split(",")
                'loop through the data
                Dim i As Integer
                For i = 0 To UBound(x)

                    ' For "a.dds,ab12", MD5File becomes "a.dds" and MD5Hash becomes "AB12".
                    If MD5File = "" Then
                        MD5File = x(i)
                    Else
                        MD5Hash = x(i).ToUpper
                    End If

                Next
                TextLine = Nothing

                frmmain.lblstatus.Text = "Please Wait...  Calculating " & MD5File
                frmmain.lblstatus.Refresh()

                ' Listed files absent from pakfiles are skipped, but they still advance the bar.
                If My.Computer.FileSystem.FileExists(tempfolder & "pakfiles\" & MD5File) = True Then
                    checksum = GetMD5Checksum(tempfolder & "pakfiles\" & MD5File, MD5Hash)
                End If
                ' Clearing these lets the next line's first field go into MD5File.
                MD5File = ""
                MD5Hash = ""

                x = Nothing
                frmmain.prgbar.PerformStep()
            Loop
            objReader.Dispose()
        Else
            MessageBox.Show("File Does Not Exist")
        End If
        frmmain.lblstatus.Text = ""
        frmmain.lblstatus.Refresh()
        checksum = ""
        MD5File = Nothing
        MD5Hash = Nothing

    End Function
    ''' <summary>
    ''' Shows the path and the expected hash, then computes the file's MD5 as uppercase hex. If the
    ''' result equals HashString exactly, the path is added to ListBox2. The comparison is case
    ''' sensitive, which is why GetMD5Files uppercases the expected hash.
    ''' </summary>
    Public Function GetMD5Checksum(ByVal filePath As String, ByVal HashString As String) As String
        frmmain.lblfilename.Text = filePath
        frmmain.lblOrigHash.Text = HashString
        frmmain.lblyourhash.Text = ""
        frmmain.Refresh()

        Dim fs As FileStream

        Dim algMD5 As New MD5CryptoServiceProvider()

        'This code fixes the common 'Process cannot open file because it is being used' error
        fs = New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)

        algMD5.ComputeHash(fs)
        fs.Close()
        Dim hash() As Byte = algMD5.Hash
        Dim sb As New StringBuilder()
        Dim by As Byte
        For Each by In hash
            sb.Append(String.Format("{0:X2}", by))

        Next
        frmmain.lblyourhash.Text = sb.ToString.ToUpper
        frmmain.Refresh()
        If frmmain.lblyourhash.Text = HashString Then
            If zpatch = 1 Then
                frmmain.ListBox2.Items.Add(filePath)
            Else

                frmmain.ListBox2.Items.Add(filePath)
            End If

        End If
        frmmain.Refresh()
        filePath = Nothing
        HashString = Nothing

        frmmain.lblfilename.Text = ""
        frmmain.lblstatus.Text = ""

        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Counts the files under Mods\modname to size the progress step, then zips the whole Mods
    ''' folder, subfolders included, into the chosen file.
    ''' </summary>
    Public Function Repack()
        frmmod.SaveFileDialog1.Title = "Save Mod Distribution File As..."
        ' Nothing is written when the dialog is cancelled, even if FileName still holds an earlier choice.
        If frmmod.SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Return Nothing
        Dim modfile As String = frmmod.SaveFileDialog1.FileName
        If frmmod.SaveFileDialog1.FileName = "" Then Return Nothing
        Dim cpt As Integer = 0
        For Each foundfile In Directory.GetFiles(tempfolder & "\Mods\" & modname, "*.*", SearchOption.AllDirectories)
            cpt += 1

        Next

        With frmmain.prgbar
            .Value = 0
            .Maximum = 1000
            ' Step is an Integer, so the quotient is rounded: 250 files give 4, and 300 files give
            ' 3.33, rounded to 3.
            .Step = 1000 / cpt
            .Refresh()
        End With
        frmmain.lblstatus.Text = "Creating File"
        frmmain.lblstatus.Refresh()
        Dim events As FastZipEvents = New FastZipEvents
        Dim fz As FastZip = New FastZip(events)
        events.ProcessFile = AddressOf ProcessFile
        fz.CreateEmptyDirectories = True
        ' Passing True recurses into subfolders, and the empty filters pass every file and folder.
        fz.CreateZip(modfile, tempfolder & "\Mods", True, "", "")
        fz = Nothing
        events = Nothing
        frmmain.lblstatus.Text = "File Created"
        frmmain.prgbar.Value = 0

        frmmain.prgbar.Refresh()
        Return Nothing
    End Function

End Module
End Namespace
