Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts with no saved settings in a working folder of its own, and ends with every
''' form closed. The folder stands in for the program's start folder and holds the card folder.
''' </summary>
Public MustInherit Class UiTest
    Implements IDisposable

    Protected ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "ybconverter-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Card As String = Path.Combine(Work, "card") & Path.DirectorySeparatorChar

    Protected Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("Software\" & frmMain.REG_ROOT, False)
        Directory.CreateDirectory(Card)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Directory.Delete(Work, True)
    End Sub

    ''' <summary>Starts the main window as the program does, with chkShow unticked.</summary>
    Protected Function OpenMain(Optional withFfmpeg As Boolean = True) As frmMain
        Environment.CurrentDirectory = Work
        If withFfmpeg And Not File.Exists("ffmpeg.exe") Then File.Copy("/usr/bin/ffmpeg", "ffmpeg.exe")
        Dim main As New frmMain
        main.Show()
        main.chkShow.Checked = False
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' Runs the action while a timer answers each modal dialog that it opens (by default by closing
    ''' it) and returns each dialog's text: a message box's message, else the title. The answer runs
    ''' after the tick, so that the dialogs it opens are answered too.
    ''' </summary>
    Protected Shared Function Dialogs(action As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of Form), texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso Not seen.Contains(x)).ToList()
                    seen.Add(f)
                    Dim message = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    texts.Add(If(message Is Nothing, f.Text, CStr(message.GetValue(f))))
                    If answer Is Nothing Then f.BeginInvoke(New Action(AddressOf f.Close)) Else f.BeginInvoke(answer, f)
                Next
            End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return texts
    End Function

    ''' <summary>Clicks the output button, answering the card dialog with OK on the card folder.</summary>
    Protected Function RunJob(main As frmMain) As List(Of String)
        Return Dialogs(AddressOf main.btnJob.PerformClick,
                       Sub(f)
                           If TypeOf f Is frmCardOutput Then
                               CType(f, frmCardOutput).Folder = Card
                               f.DialogResult = DialogResult.OK
                           Else
                               f.Close()
                           End If
                       End Sub)
    End Function

    ''' <summary>Drags files onto a path box and drops them there when the box accepts the drag.</summary>
    Protected Shared Function Drop(box As TextBox, ParamArray files As String()) As DragDropEffects
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Dim raise = Sub(name As String) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {e})
        raise("OnDragEnter")
        If e.Effect = DragDropEffects.Copy Then raise("OnDragDrop")
        Return e.Effect
    End Function

    ''' <summary>Makes a mono 440 Hz tone, its peak near -18 dB, with Debian's ffmpeg, in the format of the name's extension.</summary>
    Protected Function Tone(name As String) As String
        Dim file = Path.Combine(Work, name)
        Dim args = "-nostdin -loglevel error -y -f lavfi -i sine=frequency=440:duration=0.5 """ & file & """"
        Using p = Process.Start(New ProcessStartInfo("ffmpeg", args) With {.UseShellExecute = False})
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using
        Return file
    End Function
End Class
