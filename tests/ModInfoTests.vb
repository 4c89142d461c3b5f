Imports System.Globalization
Imports System.Threading
Imports ICSharpCode.SharpZipLib.Zip

Public Class ModInfoTests
    <Fact>
    Public Sub OpenModInfoNamesAnUnnamedMod()
        Ui.Run(
            Sub()
                ' OpenModInfo runs a compare and clicks create mod, so frmmod opens on the altered
                ' files.
                Dim modInfo = New Scene().OpenModInfo()
                Assert.True(modInfo.Visible)
                Assert.Equal("UnNamedMod", modInfo.txtmodname.Text)
                ' Focus is moved away after emptying the name, so leaving the box must restore the
                ' default in both the text and the module-level modname.
                modInfo.txtmodname.Focus()
                modInfo.txtmodname.Text = ""
                modInfo.txtmodurl.Focus()
                Assert.Equal("UnNamedMod", modInfo.txtmodname.Text)
                Assert.Equal("UnNamedMod", modname)
            End Sub)
    End Sub

    <Fact>
    Public Sub PickScreenshotShowsItsBareName()
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                Dim modInfo = scene.OpenModInfo()
                ' The file dialog is answered OK with this preset path, and the box must show only
                ' the file name.
                modInfo.OpenFileDialog1.FileName = Picture(scene)
                modInfo.btnfnd.PerformClick()
                Assert.Equal("shot.jpg", modInfo.txtmodpic.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ModVersionTakesADot()
        Ui.Run(
            Sub()
                ' German culture writes 1.5 with a comma; modversion is cleared first, so the
                ' assert proves setting Value stored it with a dot.
                Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
                modversion = Nothing
                My.MyProject.Forms.frmmod.txtmodversion.Value = 1.5D
                Assert.Equal("1.5", modversion)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateSinglePakMod()
        Ui.Run(
            Sub()
                Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
                Dim scene As New Scene()
                Dim modInfo = scene.OpenModInfo()
                modInfo.txtmodname.Text = "MyMod"
                modInfo.txtmodversion.Value = 1.5D
                ' The ampersand and angle brackets check that info.xml escapes the description.
                modInfo.txtmoddesc.Text = "Fast & <light>"
                modInfo.OpenFileDialog1.FileName = Picture(scene)
                modInfo.btnfnd.PerformClick()
                modInfo.btncreatemod.PerformClick()
                ' Only changed.txt goes into GameData.pak; map.txt, not in the list, is copied
                ' loose under Levels instead.
                Using pak As New ZipFile(scene.ModFile("MyMod", "Game", "GameData.pak"))
                    Assert.Equal({"Objects/changed.txt"}, pak.Cast(Of ZipEntry).Where(Function(e) e.IsFile).Select(Function(e) e.Name))
                End Using
                Assert.True(File.Exists(scene.ModFile("MyMod", "Game", "Levels", "map.txt")))
                Assert.False(File.Exists(scene.ModFile("MyMod", "Game", "Objects", "changed.txt")))
                ' The two lines are compared exactly, including the spacing around Version and the
                ' fixed url attribute.
                Assert.Equal({"<?xml version=""1.0"" encoding=""utf-8""?>",
                              "<Mod Name=""MyMod"" Version = ""1.5"" Screenshot=""shot.jpg"" Description=""Fast &amp; &lt;light&gt;"" url=""www.crymod.com""/>"},
                             File.ReadAllLines(scene.ModFile("MyMod", "info.xml")))
                Assert.True(File.Exists(scene.ModFile("MyMod", "shot.jpg")))
                ' The pakfiles work folder is removed once the mod is built.
                Assert.False(Directory.Exists(Path.Combine(scene.Temp, "pakfiles")))
                Assert.Equal("Finished", scene.Main.lblstatus.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateSinglePakModOfNoFiles()
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                Dim modInfo = scene.OpenModInfo()
                ' With the list emptied, a GameData.pak is still produced and the status still
                ' reaches Finished.
                scene.Main.ListBox1.Items.Clear()
                modInfo.btncreatemod.PerformClick()
                Assert.True(File.Exists(scene.ModFile("UnNamedMod", "Game", "GameData.pak")))
                Assert.Equal("Finished", scene.Main.lblstatus.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateLooseFilesMod()
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                Dim modInfo = scene.OpenModInfo()
                ' rb2 on the mod form writes loose files, so changed.txt appears under Game with
                ' its content.
                modInfo.rb2.Checked = True
                modInfo.btncreatemod.PerformClick()
                Assert.Equal("changed", File.ReadAllText(scene.ModFile("UnNamedMod", "Game", "Objects", "changed.txt")))
                Assert.True(File.Exists(scene.ModFile("UnNamedMod", "Game", "Levels", "map.txt")))
                Assert.True(File.Exists(scene.ModFile("UnNamedMod", "info.xml")))
            End Sub)
    End Sub

    <Fact>
    Public Sub SecondModZippedAlone()
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                Dim modInfo = scene.OpenModInfo()
                modInfo.txtmodname.Text = "Other"
                modInfo.btncreatemod.PerformClick()
                ' Compare is run again before the second mod; the same default frmmod is returned,
                ' so modInfo still refers to it.
                scene.OpenModInfo()
                modInfo.txtmodname.Text = "MyMod"
                modInfo.cbmakezip.Checked = True
                modInfo.SaveFileDialog1.FileName = Path.Combine(scene.Root, "MyMod.zip")
                modInfo.btncreatemod.PerformClick()
                ' Creating MyMod as a zip leaves no Other folder behind, and every zip entry sits
                ' under MyMod/.
                Assert.False(Directory.Exists(scene.ModFile("Other")))
                Using zip As New ZipFile(Path.Combine(scene.Root, "MyMod.zip"))
                    Assert.Contains("MyMod/Game/GameData.pak", zip.Cast(Of ZipEntry).Select(Function(e) e.Name))
                    Assert.All(zip.Cast(Of ZipEntry), Sub(e) Assert.StartsWith("MyMod/", e.Name))
                End Using
                File.Delete(Path.Combine(scene.Root, "MyMod.zip"))
                scene.OpenModInfo()
                ' Answer is switched to Cancel midway, so the save dialog is cancelled and no zip
                ' is written.
                Ui.Answer = DialogResult.Cancel
                modInfo.btncreatemod.PerformClick()
                Assert.False(File.Exists(Path.Combine(scene.Root, "MyMod.zip")))
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelledDialogsChooseNothing()
        ' Every dialog in this test is cancelled: no picture is picked, no zip is saved, yet
        ' creation still finishes.
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                Dim modInfo = scene.OpenModInfo()
                modInfo.btnfnd.PerformClick()
                Assert.Equal("", modInfo.txtmodpic.Text)
                modInfo.cbmakezip.Checked = True
                modInfo.btncreatemod.PerformClick()
                Assert.Empty(Directory.GetFiles(scene.Root, "*.zip", SearchOption.AllDirectories))
                Assert.Equal("Finished", scene.Main.lblstatus.Text)
            End Sub, DialogResult.Cancel)
    End Sub

    <Fact>
    Public Sub CloseModInfoKeepsItsValues()
        Ui.Run(
            Sub()
                Dim scene As New Scene()
                Dim modInfo = scene.OpenModInfo()
                modInfo.txtmodname.Text = "Kept"
                ' Closing hides frmmod, and reopening it from the main window shows the same
                ' instance with the typed name kept.
                modInfo.brnclosefrm.PerformClick()
                Assert.False(modInfo.Visible)
                scene.Main.btncreatemod.PerformClick()
                Assert.Equal("Kept", My.MyProject.Forms.frmmod.txtmodname.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' Writes a text file named shot.jpg; only its name and presence are checked, never its
    ''' content.
    ''' </summary>
    Private Shared Function Picture(scene As Scene) As String
        Dim file = Path.Combine(scene.Root, "pictures", "shot.jpg")
        Scene.Write(file, "picture")
        Return file
    End Function
End Class
