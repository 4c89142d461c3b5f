Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Threading
Imports ICSharpCode.SharpZipLib.Zip

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user does. Each test runs on a thread of its own, so it gets its own My.Forms
''' default instances, and every modal dialog it opens is answered from a Windows Forms timer.
''' </summary>
Friend Module Ui
    ''' <summary>The texts of the dialogs answered so far in this test.</summary>
    Friend Shown As New List(Of String)
    ''' <summary>How the next dialogs are answered; a test may change it midway.</summary>
    Friend Answer As DialogResult

    Sub Run(body As Action, Optional answer As DialogResult = DialogResult.OK)
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, Sub() AnswerDialog(Ui.Answer)
                timer.Start()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                End Try
                timer.Dispose()
                For Each form In Application.OpenForms.Cast(Of Form).ToArray()
                    form.Dispose()
                Next
            End Sub)
        Shown.Clear()
        Ui.Answer = answer
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub AnswerDialog(answer As DialogResult)
        Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
        If dialog Is Nothing Then Return
        Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Shown.Add(If(text Is Nothing, dialog.Text, text.GetValue(dialog)))
        Dim button = If(answer = DialogResult.OK, dialog.AcceptButton, dialog.CancelButton)
        If button Is Nothing Then dialog.DialogResult = answer Else button.PerformClick()
    End Sub
End Module

''' <summary>
''' A game folder, a temp folder and the reference lists, made for one test, and the main window started on
''' them. The game holds Objects\same.txt (unchanged by the list), Objects\changed.txt (another hash in the
''' list) and Levels\map.txt (not in the list).
''' </summary>
Friend Class Scene
    Friend ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "modclean-" & Guid.NewGuid().ToString("N"))
    Friend ReadOnly Source As String = Path.Combine(Root, "source")
    Friend ReadOnly Temp As String = Path.Combine(Root, "temp")
    Friend ReadOnly Lists As String = Path.Combine(Root, "lists")
    Friend ReadOnly Main As frmmain

    Sub New(Optional packed As Boolean = True)
        Dim game = If(packed, Path.Combine(Root, "game"), Source)
        Write(Path.Combine(game, "Objects", "same.txt"), "same")
        Write(Path.Combine(game, "Objects", "changed.txt"), "changed")
        Write(Path.Combine(game, "Levels", "map.txt"), "map")
        Directory.CreateDirectory(Source)
        Directory.CreateDirectory(Temp)
        If packed Then Call New FastZip().CreateZip(Path.Combine(Source, "data.pak"), game, True, "")
        Write(Path.Combine(Lists, "standard.md5"), "Objects\same.txt," & Hash("same") & vbCrLf & "Objects\changed.txt," & Hash("original") & vbCrLf)
        Write(Path.Combine(Lists, "zpatch1.md5"), "")
        SaveSetting("modchecker", "Source", "Path", Source & "\")
        SaveSetting("modchecker", "Temp", "Path", Temp & "\")
        Main = My.MyProject.Forms.frmmain
        Main.Show()
        Main.rb2.Checked = Not packed
        appPathFilename = Lists
    End Sub

    Shared Sub Write(file As String, text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
    End Sub

    Shared Function Hash(text As String) As String
        Return BitConverter.ToString(MD5.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes(text))).Replace("-", "")
    End Function

    ''' <summary>Runs Compare, then opens Mod Info on the altered files.</summary>
    Function OpenModInfo() As frmmod
        Main.btncompare.PerformClick()
        Main.btncreatemod.PerformClick()
        Return My.MyProject.Forms.frmmod
    End Function

    Function ModFile(ParamArray parts() As String) As String
        Return Path.Combine({Temp, "Mods"}.Concat(parts).ToArray())
    End Function
End Class
