Imports System.Text

Public Class OutputTests
    Inherits UiTest

    ''' <summary>
    ''' The native files made here and cmd.txt are compared as Shift_JIS bytes.
    ''' </summary>
    Private Shared ReadOnly ShiftJis As Encoding = Encoding.GetEncoding("Shift_JIS")

    ''' <summary>Asserts a WAV file is 16-bit PCM, 22050 Hz, mono, with its peak at -2 dB.</summary>
    Private Shared Sub AssertNormalized(file As String)
        ' RIFF chunks are walked from byte 12, just past the RIFF header and WAVE tag, and each
        ' chunk is a 4-byte ID, a 4-byte little-endian size, then its data.
        Dim b = IO.File.ReadAllBytes(file), pos = 12
        Do
            Dim id = Encoding.ASCII.GetString(b, pos, 4), size = BitConverter.ToInt32(b, pos + 4)
            If id = "fmt " Then
                ' Format tag 1 (PCM), 1 channel, 22050 Hz at offset 12 and 16 bits per sample at
                ' offset 22.
                Assert.Equal({1, 1, 22050, 16}, {BitConverter.ToInt16(b, pos + 8), BitConverter.ToInt16(b, pos + 10), BitConverter.ToInt32(b, pos + 12), BitConverter.ToInt16(b, pos + 22)})
            ElseIf id = "data" Then
                Dim peak = 0
                ' Samples start 8 bytes into the chunk, and pos+6+size is the start of the last
                ' 2-byte sample.
                For i = pos + 8 To pos + 6 + size Step 2
                    peak = Math.Max(peak, Math.Abs(CInt(BitConverter.ToInt16(b, i))))
                Next
                ' The peak is measured in dB of full scale, and -2 dB is about 32768 × 0.794 ≈
                ' 26028, accepted within ±0.4 dB.
                Assert.InRange(20 * Math.Log10(peak / 32768), -2.4, -1.6)
                Return
            End If
            ' Steps over the 8-byte header and the data to the next chunk.
            pos += 8 + size
        Loop
    End Sub

    Private Function Native(name As String, content As String) As String
        Dim file = Path.Combine(Work, name)
        ' Writes SPH or SPM content as text, and the job compares that content against the file's
        ' extension.
        IO.File.WriteAllText(file, content, ShiftJis)
        Return file
    End Function

    <Fact>
    Public Sub OutputWritesEveryFileChannelAndCmdTxt()
        Dim main = OpenMain()
        main.optAna1File.PerformClick()
        main.optAna2File.PerformClick()
        main.optBgm1File.PerformClick()
        main.optBgm2File.PerformClick()
        ' Tone makes real audio in each format through ffmpeg, so the job has something to
        ' convert.
        Drop(main.txtAna1PathName, Tone("チャイム.mp3"))
        Drop(main.txtAna2PathName, Tone("announcement01.wma"))
        Dim sph = Native("MUSIC.SPH", "SPH0123456789ABCDEF")
        Drop(main.txtBgm1PathName, sph)
        Drop(main.txtBgm2PathName, Tone("long name.wav"))

        Assert.Equal({"カード出力"}, RunJob(main))

        ' Each cmd.txt line is the channel, a space and the card file name, ended by CRLF. An 8.3
        ' name keeps its base with .wav, long names become the lower-case channel name, and
        ' MUSIC.SPH becomes MUSIC.sph.
        Assert.Equal(ShiftJis.GetBytes("ANA1 チャイム.wav" & vbCrLf & "ANA2 ana2.wav" & vbCrLf & "BGM1 MUSIC.sph" & vbCrLf & "BGM2 bgm2.wav" & vbCrLf), File.ReadAllBytes(Card & "cmd.txt"))
        For Each wav In {"チャイム.wav", "ana2.wav", "bgm2.wav"}
            AssertNormalized(Card & wav)
        Next
        ' A native file is copied byte for byte, not converted.
        Assert.Equal(File.ReadAllBytes(sph), File.ReadAllBytes(Card & "MUSIC.sph"))
        Assert.Equal(Card & " 出力完了", main.lblStatus.Text)
    End Sub

    <Fact>
    Public Sub BuiltInChannelsAddNoFileAndNoLine()
        Dim main = OpenMain()
        main.optBgm1File.PerformClick()
        Drop(main.txtBgm1PathName, Native("TUNE.spm", "SPM_16_chars_long"))
        main.optAna2File.PerformClick()
        ' A path typed on a channel that is then switched back to built-in is ignored.
        main.txtAna2PathName.Text = Tone("BELL.wav")
        main.optAna2BuiltIn.PerformClick()

        Assert.Equal({"カード出力"}, RunJob(main))

        Assert.Equal(ShiftJis.GetBytes("BGM1 TUNE.spm" & vbCrLf), File.ReadAllBytes(Card & "cmd.txt"))
        ' The card holds only cmd.txt and the .spm file, whose name is kept.
        Assert.Equal({Card & "cmd.txt", Card & "TUNE.spm"}, Directory.GetFiles(Card).OrderBy(Function(x) x))
        Assert.True(main.btnJob.Enabled)
    End Sub

    <Fact>
    Public Sub NativeFileWithoutItsSignatureStopsTheJob()
        Dim main = OpenMain()
        main.optAna1File.PerformClick()
        ' An .spm file whose text starts SPH, and an .sph file shorter than the accepted ones.
        For Each file In {Native("A.spm", "SPH_16_chars_long"), Native("B.sph", "SPH_too_short")}
            Drop(main.txtAna1PathName, file)
            ' The check comes after the card dialog, and the message names the file while nothing
            ' is written.
            Assert.Equal({"カード出力", Path.GetFileName(file) & "ファイルの型式が正しくありません"}, RunJob(main))
            Assert.Empty(Directory.GetFiles(Card))
        Next
    End Sub

    <Fact>
    Public Sub MissingInputFileStopsTheJobWithAStatus()
        Dim main = OpenMain()
        main.optBgm2File.PerformClick()
        ' A missing file is found only after the card dialog, and the status names the file
        ' without its folder.
        main.txtBgm2PathName.Text = Path.Combine(Work, "gone.mp3")

        Assert.Equal({"カード出力"}, RunJob(main))

        Assert.Equal("エラー:ファイル[gone.mp3]がありません", main.lblStatus.Text)
        Assert.Empty(Directory.GetFiles(Card))
    End Sub

    <Fact>
    Public Sub EmptyBoxOrATypedPathOfAnotherTypeStopsBeforeTheCardDialog()
        Dim main = OpenMain()
        main.optAna1File.PerformClick()
        Drop(main.txtAna1PathName, Native("TUNE.spm", "SPM_16_chars_long"))
        ' The typed .txt path replaces the dropped .spm, and BGM1 is then set to file with an
        ' empty box.
        main.txtAna1PathName.Text = Path.Combine(Work, "TUNE.txt")
        main.optBgm1File.PerformClick()

        ' An empty file box stops the job with a message before the card dialog opens.
        Assert.Equal({"BGM1ファイルを指定してください"}, RunJob(main))
        main.optBgm1BuiltIn.PerformClick()
        ' With BGM1 on built-in, the typed .txt path stops the job with no dialog at all and
        ' disables the output button.
        Assert.Empty(RunJob(main))
        Assert.False(main.btnJob.Enabled)
        Assert.Empty(Directory.GetFiles(Card))
    End Sub

    <Fact>
    Public Sub CardDialogWithoutRemovableDiskWritesNothingOnCancel()
        Dim main = OpenMain()
        ' The starting values make the assertions fail if the answer never runs.
        Dim drives As String() = Nothing, canWrite = True, shown As String = Nothing
        Dim titles = Dialogs(AddressOf main.btnJob.PerformClick,
                             Sub(f)
                                 Dim card = CType(f, frmCardOutput)
                                 drives = card.cboDrive.Items.Cast(Of String)().ToArray()
                                 ' A folder on a fixed drive, as a card path kept from an earlier run would be, then the 4 s refresh.
                                 card.Folder = Me.Card
                                 ' Raises the timer's OnTick through reflection, so the dialog's
                                 ' refresh runs at once rather than after 4 s.
                                 GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(card.Timer1, {EventArgs.Empty})
                                 canWrite = card.btnOK.Enabled
                                 shown = card.lblMemo1.Text
                                 card.btnCancel.PerformClick()
                             End Sub)
        Assert.Equal({"カード出力"}, titles)
        ' With no removable disk, the drive list holds a single message entry.
        Assert.Equal({"リムーバブルディスクがありません"}, drives)
        ' A folder on a fixed drive leaves OK disabled and the memo label empty.
        Assert.False(canWrite)
        Assert.Equal("", shown)
        Assert.Empty(Directory.GetFiles(Card))
        ' Cancel leaves the status empty.
        Assert.Equal("", main.lblStatus.Text)
    End Sub
End Class
