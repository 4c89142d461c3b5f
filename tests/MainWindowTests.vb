''' <summary>
''' Exercises the main window, each test wrapped in Ui.Run so it runs on its own STA thread with
''' every modal dialog answered from a timer and its text collected in Shown. Most tests build a
''' Scene, which writes the game, temp and list folders, saves both folder settings and shows
''' frmmain. They then click buttons and check controls, saved settings, module-level variables and
''' files. The pak and unpacked compare tests both end in AssertAltered.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub StartShowsTheFoldersSavedLastTime()
        Ui.Run(
            Sub()
                ' Settings are saved before the default frmmain instance is first used, so the
                ' texts checked below can only come from what the form reads when it starts.
                SaveSetting("modchecker", "Source", "Path", "/games/source\")
                SaveSetting("modchecker", "Temp", "Path", "/games/temp\")
                Dim seen As String() = Nothing
                ' Application.Run blocks until the main form closes, so the form is read from a
                ' timer tick, which captures the values and then closes the window to end Run.
                Dim timer As New Timer With {.Interval = 50}
                AddHandler timer.Tick,
                    Sub()
                        timer.Stop()
                        Dim main = My.MyProject.Forms.frmmain
                        ' The Boolean Enabled and Checked values go into a String array, so they
                        ' are compared as the text True.
                        seen = {main.srcfolder.Text, main.tmpfolder.Text, main.btncompare.Enabled, main.rb1.Checked}
                        main.Close()
                    End Sub
                timer.Start()
                My.MyProject.Application.Run(New String() {})
                Assert.Equal({"/games/source\", "/games/temp\", "True", "True"}, seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectFoldersShowsAndSavesThem()
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                Dim chosen = scene.Lists & "\"
                ' PerformClick does nothing on a disabled button, so the later checks pass only if
                ' choosing the source enables btntemp and choosing temp enables btncompare.
                scene.Main.btntemp.Enabled = False
                scene.Main.btncompare.Enabled = False
                ' The Ui timer answers each folder dialog with OK, so both buttons pick Lists, and
                ' the program stores it with a trailing backslash.
                scene.Main.FolderBrowserDialog1.SelectedPath = scene.Lists
                scene.Main.btnsource.PerformClick()
                scene.Main.btntemp.PerformClick()
                Assert.Equal({chosen, chosen, chosen}, {scene.Main.srcfolder.Text, GetSetting("modchecker", "Source", "Path"), sourcefolder})
                Assert.Equal({chosen, chosen, chosen}, {scene.Main.tmpfolder.Text, GetSetting("modchecker", "Temp", "Path"), tempfolder})
                Assert.True(scene.Main.btncompare.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ComparePakFilesKeepsOnlyTheAlteredFiles()
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                scene.Main.btncompare.PerformClick()
                Assert.Equal({"Scan Completed"}, Shown)
                AssertAltered(scene)
            End Sub)
    End Sub

    <Fact>
    Public Sub CompareUnpackedFilesGoesOnWithoutAListFile()
        Ui.Run(
            Sub()
                Dim scene As New Scene(packed:=False)
                ' With zpatch1.md5 gone, the compare reports the missing list and still runs to
                ' completion, as the two dialog texts show.
                File.Delete(Path.Combine(scene.Lists, "zpatch1.md5"))
                scene.Main.btncompare.PerformClick()
                Assert.Equal({"File Does Not Exist", "Scan Completed"}, Shown)
                AssertAltered(scene)
                Assert.True(File.Exists(Path.Combine(scene.Source, "Objects", "same.txt")))
            End Sub)
    End Sub

    ''' <summary>
    ''' Checks the result of a compare against the Scene lists: same.txt matches its hash and is
    ''' left out, changed.txt keeps its content, and map.txt, absent from the list, is reported too.
    ''' </summary>
    Private Shared Sub AssertAltered(scene As Scene)
        Dim pakfiles = Path.Combine(scene.Temp, "pakfiles")
        Assert.False(File.Exists(Path.Combine(pakfiles, "Objects", "same.txt")))
        Assert.Equal("changed", File.ReadAllText(Path.Combine(pakfiles, "Objects", "changed.txt")))
        ' Items are compared by file name only and sorted, so neither folder prefix nor list order
        ' matters.
        Dim altered = scene.Main.ListBox1.Items.Cast(Of String).Select(Function(item) Path.GetFileName(item))
        Assert.Equal({"changed.txt", "map.txt"}, altered.OrderBy(Function(name) name))
        Assert.True(scene.Main.btncreatemod.Enabled)
    End Sub

    <Fact>
    Public Sub ComparePakFilesWithNoPakSaysSo()
        Ui.Run(
            Sub()
                Dim scene As New Scene(packed:=False)
                ' The unpacked Scene puts no data.pak in Source, so pak mode finds nothing, leaves
                ' compare enabled and never creates pakfiles.
                scene.Main.rb1.Checked = True
                scene.Main.btncompare.PerformClick()
                Assert.Equal({"No Pak files in Source Folder"}, Shown)
                Assert.True(scene.Main.btncompare.Enabled)
                Assert.False(Directory.Exists(Path.Combine(scene.Temp, "pakfiles")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgram()
        Ui.Run(
            Sub()
                Dim main = My.MyProject.Forms.frmmain
                main.Show()
                main.Button1.PerformClick()
                Assert.True(main.IsDisposed)
            End Sub)
    End Sub
End Class
