Imports Microsoft.Win32

Public Class MainFormTests
    Inherits UiTest

    <Fact>
    Public Sub StartChecksForFfmpegInTheWorkingFolder()
        ' Without ffmpeg.exe in the working folder, the status shows an error and the output
        ' button is disabled.
        Dim main = OpenMain(withFfmpeg:=False)
        Assert.Equal("エラー:ffmpeg.exeがありません", main.lblStatus.Text)
        Assert.False(main.btnJob.Enabled)
        Assert.NotNull(main.PictureBox1.Image)
        main.Close()

        ' OpenMain copies ffmpeg.exe into the working folder by default, so the status is empty
        ' and the button is enabled.
        main = OpenMain()
        Assert.Equal("", main.lblStatus.Text)
        Assert.True(main.btnJob.Enabled)
    End Sub

    <Fact>
    Public Sub EachChannelChoosesItsSourceOnItsOwn()
        Dim main = OpenMain()
        ' Each tuple holds one channel's built-in option, file option, path box and browse button.
        Dim channels = {
            (main.optAna1BuiltIn, main.optAna1File, main.txtAna1PathName, main.btnAna1),
            (main.optAna2BuiltIn, main.optAna2File, main.txtAna2PathName, main.btnAna2),
            (main.optBgm1BuiltIn, main.optBgm1File, main.txtBgm1PathName, main.btnBgm1),
            (main.optBgm2BuiltIn, main.optBgm2File, main.txtBgm2PathName, main.btnBgm2)}
        ' Choosing file on one channel must leave every other channel on built-in with its box and
        ' button disabled, and going back to built-in disables its own box and button again.
        For Each chosen In channels
            chosen.Item2.PerformClick()
            For Each other In channels
                Dim isFile = other.Item2 Is chosen.Item2
                Assert.Equal(Not isFile, other.Item1.Checked)
                Assert.Equal(isFile, other.Item2.Checked)
                Assert.Equal(isFile, other.Item3.Enabled)
                Assert.Equal(isFile, other.Item4.Enabled)
            Next
            chosen.Item1.PerformClick()
            Assert.False(chosen.Item2.Checked Or chosen.Item3.Enabled Or chosen.Item4.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub BrowseShowsTheChosenPathAndRefusesOtherTypes()
        Dim main = OpenMain()
        ' Mono's file dialog opens in the folder that it saved last, and fails on one since deleted,
        ' so it starts afresh here, and these stay in a folder that stays.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "mwf_config"))
        ' Two empty files share a name apart from the extension: the .mp3 is accepted and the .txt
        ' refused.
        Dim sound = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".mp3"), text = Path.ChangeExtension(sound, ".txt")
        File.WriteAllText(sound, "")
        File.WriteAllText(text, "")
        main.optBgm1File.PerformClick()
        For Each chosen In {sound, text}
            ' The answer types the path into the dialog's editable combo box and presses its
            ' accept button.
            Dim titles = Dialogs(AddressOf main.btnBgm1.PerformClick,
                                 Sub(f)
                                     f.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = chosen
                                     CType(f.AcceptButton, Button).PerformClick()
                                 End Sub)
            Assert.Equal({"音声ファイルを選択してください"}, titles)
            ' After the .txt pick the box still holds the .mp3 path, but the refused pick turns
            ' the output button off.
            Assert.Equal(sound, main.txtBgm1PathName.Text)
            Assert.Equal(chosen Is sound, main.btnJob.Enabled)
            File.Delete(chosen)
        Next
    End Sub

    <Fact>
    Public Sub DropTakesOneFileAndRefusesMore()
        Dim main = OpenMain()
        main.optAna2File.PerformClick()
        ' Two files dropped together are refused at drag enter, so no drop runs and the box stays
        ' empty.
        Assert.Equal(DragDropEffects.None, Drop(main.txtAna2PathName, "/music/a.mp3", "/music/b.mp3"))
        Assert.Equal("", main.txtAna2PathName.Text)
        Assert.Equal(DragDropEffects.Copy, Drop(main.txtAna2PathName, "/music/a.mp3"))
        Assert.Equal("/music/a.mp3", main.txtAna2PathName.Text)
    End Sub

    <Fact>
    Public Sub OnlySoundFileTypesAreTaken()
        Dim main = OpenMain()
        main.optAna1File.PerformClick()
        ' The extension check ignores case, and mp3, wma, wav, spm and sph are all taken.
        For Each name In {"a.MP3", "b.wma", "c.Wav", "d.spm", "e.SPH"}
            Drop(main.txtAna1PathName, "/music/" & name)
            Assert.Equal("/music/" & name, main.txtAna1PathName.Text)
            Assert.True(main.btnJob.Enabled)
        Next
        ' A refused drop keeps the last accepted path but disables the output button, and only the
        ' last extension counts, so g.mp3.bak is refused.
        For Each name In {"f.txt", "noextension", "g.mp3.bak"}
            Drop(main.txtAna1PathName, "/music/" & name)
            Assert.Equal("/music/e.SPH", main.txtAna1PathName.Text)
            Assert.False(main.btnJob.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub EightDotThreeNamesAreRecognised()
        Using main As New frmMain
            ' The check looks past any folder part for up to eight characters, optionally a dot
            ' and up to three more, and Japanese characters pass.
            For Each name In {"CHIME.MP3", "/music/チャイム.wav", "ABCDEFGH", "A.B"}
                Assert.True(main.Is83FileName(name), name)
            Next
            ' Empty or null names, bases over eight characters, extensions over three, two dots,
            ' an empty base and a trailing dot all fail.
            For Each name In {"", Nothing, "announce01.wav", "song.mpeg", "a.b.wav", ".wav", "ABCDEFGH."}
                Assert.False(main.Is83FileName(name), name)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AboutBoxShowsNameAndVersionAndOkClosesIt()
        Dim main = OpenMain()
        ' These are declared outside the answer so that what it reads stays available after the
        ' dialog closes.
        Dim shown As String = Nothing, box As AboutBox1 = Nothing
        Dim titles = Dialogs(AddressOf main.mnuAbout.PerformClick,
                             Sub(f)
                                 box = CType(f, AboutBox1)
                                 shown = box.lblProductName.Text & " " & box.lblVersion.Text
                                 box.btnOK.PerformClick()
                             End Sub)
        Assert.Equal({"バージョン情報"}, titles)
        ' AboutBox1_Load joins the product name, the version prefix and the product version.
        Assert.Equal("YBconverter バージョン 1.0.0", shown)
        ' OK hides the box.
        Assert.False(box.Visible)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsAndTheNextStartRestoresThem()
        Dim main = OpenMain()
        main.optAna1File.PerformClick()
        Drop(main.txtAna1PathName, "/music/CHIME.mp3")
        main.optBgm2File.PerformClick()
        main.txtBgm2PathName.Text = "/music/song.wav"
        main.Close()

        ' Settings are stored under the current user's Software\REG_ROOT\YBconverter key, with the
        ' gain as the string "-2" and each channel's choice as 1 for file and 0 for built-in.
        Dim key = Registry.CurrentUser.OpenSubKey("Software\" & frmMain.REG_ROOT & "\YBconverter", True)
        Assert.Equal("-2", key.GetValue("GainSetting"))
        Assert.Equal({1, 0, 0, 1}, {key.GetValue("Ana1File"), key.GetValue("Ana2File"), key.GetValue("Bgm1File"), key.GetValue("Bgm2File")})
        ' Changes the stored values so that the next start finds Ana2 set to file with a path of a
        ' refused type.
        key.SetValue("Ana2File", 1)
        key.SetValue("Ana2FilePath", "/music/readme.txt")
        key.Close()

        main = OpenMain()
        ' Each choice comes back, and Ana2 comes back as file even though its path is refused.
        Assert.Equal({True, True, False, True}, {main.optAna1File.Checked, main.optAna2File.Checked, main.optBgm1File.Checked, main.optBgm2File.Checked})
        Assert.True(main.txtAna1PathName.Enabled And Not main.optAna1BuiltIn.Checked And main.optBgm1BuiltIn.Checked And Not main.txtBgm1PathName.Enabled)
        ' The refused .txt path is not loaded, while Bgm2's path, which was typed rather than
        ' dropped, is restored.
        Assert.Equal({"/music/CHIME.mp3", "", "", "/music/song.wav"}, {main.txtAna1PathName.Text, main.txtAna2PathName.Text, main.txtBgm1PathName.Text, main.txtBgm2PathName.Text})
        ' An empty file box at start does not turn the output button off.
        Assert.True(main.btnJob.Enabled)
    End Sub
End Class
