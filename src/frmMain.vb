' Converts the audio chosen for four channels (Ana1, Ana2, Bgm1, Bgm2) into files in a folder
' picked through frmCardOutput, then writes a Shift_JIS cmd.txt there that lists each channel with
' its output file name. Each channel is either built in or takes a file. A file path can come from
' the browse dialog, drag and drop, the text box or the registry, and every route goes through the
' channel's property setter, which accepts only mp3, wma, wav, spm and sph. btnJob_Click
' re-validates the paths and hands each file to ConvertAudioFile. That method normalizes mp3, wma
' and wav through two runs of ffmpeg.exe in NormalizeWav, and copies spm and sph files after a
' header check. The options, paths and gain are read from the current user's registry in Load and
' written back when the form closes. m_ffmpegFlag is shared state that keeps btnJob disabled for
' the whole session when the executable was not found at startup.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.IO
Imports Microsoft.Win32


Public Class frmMain
    Public Const REG_ROOT As String = "Telvoro"

    ''' <summary>
    ''' A bare file name, so both the existence check in Load and the two ProcessStartInfo runs in
    ''' NormalizeWav depend on where the process resolves a relative name, not on a fixed install
    ''' path.
    ''' </summary>
    Private Const ExeName As String = "ffmpeg.exe"

    ''' <summary>
    ''' Target peak level in dB. NormalizeWav subtracts the measured peak from it, so every
    ''' converted wav peaks near this level.
    ''' </summary>
    Private Const DefaultGain As Double = -2.0

    ''' <summary>
    ''' The last path each setter accepted. The property getters hide it while the channel is set to
    ''' built in, so switching between options never loses it.
    ''' </summary>
    Private m_Ana1InputFile As String
    Private m_Ana2InputFile As String
    Private m_Bgm1InputFile As String
    Private m_Bgm2InputFile As String


    ''' <summary>
    ''' Not restored from the registry, so it starts as Nothing each run. btnJob_Click fills it from
    ''' frmCardOutput.Folder and joins file names to it by plain concatenation, which means the
    ''' folder must end with its own separator.
    ''' </summary>
    Private m_strCardPath As String

    ''' <summary>
    ''' Replaced by the registry value GainSetting in LoadSetting, and saved back as text in
    ''' SaveSetting.
    ''' </summary>
    Private m_GainSetting As Double = DefaultGain

    ''' <summary>
    ''' Set once in Load. JobButtonEnable ANDs every request with this flag.
    ''' </summary>
    Private m_ffmpegFlag As Boolean

    ''' <summary>
    ''' The restored choice goes through the Click handlers, called directly since PerformClick does
    ''' nothing while the form is not yet visible, so the paired option, path box and browse button
    ''' follow it.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call LoadSetting()
        If optAna1File.Checked Then
            optAna1File_Clicked(optAna1File, EventArgs.Empty)
        Else
            optAna1BuiltIn_Clicked(optAna1BuiltIn, EventArgs.Empty)
        End If

        If optAna2File.Checked Then
            optAna2File_Clicked(optAna2File, EventArgs.Empty)
        Else
            optAna2BuiltIn_Clicked(optAna2BuiltIn, EventArgs.Empty)
        End If

        If optBgm1File.Checked Then
            optBgm1File_Clicked(optBgm1File, EventArgs.Empty)
        Else
            optBgm1BuiltIn_Clicked(optBgm1BuiltIn, EventArgs.Empty)
        End If

        If optBgm2File.Checked Then
            optBgm2File_Clicked(optBgm2File, EventArgs.Empty)
        Else
            optBgm2BuiltIn_Clicked(optBgm2BuiltIn, EventArgs.Empty)
        End If

        lblStatus.Text = ""

        ' This check runs after LoadSetting. During loading, the setters call JobButtonEnable
        ' while this flag is still False, so btnJob stays disabled until the JobButtonEnable(True)
        ' call below settles it.
        If FileIO.FileSystem.FileExists(ExeName) Then
            m_ffmpegFlag = True
        Else
            m_ffmpegFlag = False
            lblStatus.Text = "エラー:" & ExeName & "がありません"
        End If
        JobButtonEnable(True)
    End Sub

    Private Property Ana1InputFile() As String
        Get
            ' Returning "" for a built-in channel is how btnJob_Click skips that channel: nothing
            ' is converted and no cmd.txt line is written for it.
            If optAna1File.Checked Then
                Return m_Ana1InputFile
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            ' A refused path leaves both the stored path and the text box unchanged, and it only
            ' disables btnJob. A later accepted path on any channel enables it again.
            If checkExt(value) Then
                m_Ana1InputFile = value
                txtAna1PathName.Text = m_Ana1InputFile
                ' Moves the caret to the end so the file name, not the folder, is visible in a
                ' narrow box.
                txtAna1PathName.SelectionStart = txtAna1PathName.TextLength
                JobButtonEnable(True)
            Else
                JobButtonEnable(False)
            End If
        End Set
    End Property

    Private Property Ana2InputFile() As String
        Get
            If optAna2File.Checked Then
                Return m_Ana2InputFile
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            If checkExt(value) Then
                m_Ana2InputFile = value
                txtAna2PathName.Text = m_Ana2InputFile
                txtAna2PathName.SelectionStart = txtAna2PathName.TextLength
                JobButtonEnable(True)
            Else
                JobButtonEnable(False)
            End If
        End Set
    End Property

    Private Property Bgm1InputFile() As String
        Get
            If optBgm1File.Checked Then
                Return m_Bgm1InputFile
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            If checkExt(value) Then
                m_Bgm1InputFile = value
                txtBgm1PathName.Text = m_Bgm1InputFile
                txtBgm1PathName.SelectionStart = txtBgm1PathName.TextLength
                JobButtonEnable(True)
            Else
                JobButtonEnable(False)
            End If
        End Set
    End Property

    Private Property Bgm2InputFile() As String
        Get
            If optBgm2File.Checked Then
                Return m_Bgm2InputFile
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            If checkExt(value) Then
                m_Bgm2InputFile = value
                txtBgm2PathName.Text = m_Bgm2InputFile
                txtBgm2PathName.SelectionStart = txtBgm2PathName.TextLength
                JobButtonEnable(True)
            Else
                JobButtonEnable(False)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Compares the extension case-insensitively, with its dot. For example "song.Mp3" passes,
    ''' while "song", "song.ogg" and "song.mp3.bak" fail. It keeps the same five types that
    ''' FileSelect's first filter and ConvertAudioFile handle.
    ''' </summary>
    Private Function checkExt(pathName As String) As Boolean
        Dim ext As String

        ext = Path.GetExtension(pathName)
        If String.Compare(ext, ".MP3", True) = 0 _
               Or String.Compare(ext, ".WMA", True) = 0 _
               Or String.Compare(ext, ".WAV", True) = 0 _
               Or String.Compare(ext, ".SPM", True) = 0 _
               Or String.Compare(ext, ".SPH", True) = 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' btnJob becomes enabled only if the caller allows it and ffmpeg.exe was found. For example,
    ''' JobButtonEnable(True) with the executable missing still disables the button.
    ''' </summary>
    Private Sub JobButtonEnable(flag As Boolean)
        If flag And m_ffmpegFlag Then
            btnJob.Enabled = True
        Else
            btnJob.Enabled = False
        End If
    End Sub

    Private Sub btnJob_Click(sender As Object, e As EventArgs) Handles btnJob.Click
        Dim cardForm As frmCardOutput
        Dim outputFile As String
        Dim cmdStr As String = ""

        cardForm = New frmCardOutput

        lblStatus.Text = ""
        ' These checks come before the Try, so an early Return here leaves btnJob as it was,
        ' because the Finally that re-enables it has not been entered yet.
        If optAna1File.Checked And txtAna1PathName.Text = "" Then
            MessageBox.Show("アナウンス1ファイルを指定してください", "エラー",
                         System.Windows.Forms.MessageBoxButtons.OK,
                         System.Windows.Forms.MessageBoxIcon.Error)
            Return
        End If
        If optAna2File.Checked And txtAna2PathName.Text = "" Then
            MessageBox.Show("アナウンス2ファイルを指定してください", "エラー",
                         System.Windows.Forms.MessageBoxButtons.OK,
                         System.Windows.Forms.MessageBoxIcon.Error)
            Return
        End If
        If optBgm1File.Checked And txtBgm1PathName.Text = "" Then
            MessageBox.Show("BGM1ファイルを指定してください", "エラー",
                         System.Windows.Forms.MessageBoxButtons.OK,
                         System.Windows.Forms.MessageBoxIcon.Error)
            Return
        End If
        If optBgm2File.Checked And txtBgm2PathName.Text = "" Then
            MessageBox.Show("BGM2ファイルを指定してください", "エラー",
                         System.Windows.Forms.MessageBoxButtons.OK,
                         System.Windows.Forms.MessageBoxIcon.Error)
            Return
        End If

        ' Re-reads the boxes of the file channels so hand-typed paths reach the conversion. The
        ' setters run checkExt again and update btnJob. A path they refuse keeps the old stored
        ' path, so the job stops with btnJob disabled rather than write the old file.
        If optAna1File.Checked Then Ana1InputFile = txtAna1PathName.Text
        If optAna2File.Checked Then Ana2InputFile = txtAna2PathName.Text
        If optBgm1File.Checked Then Bgm1InputFile = txtBgm1PathName.Text
        If optBgm2File.Checked Then Bgm2InputFile = txtBgm2PathName.Text
        ' Each stored path equals its box text only when the setter accepted the box text. Any
        ' difference means a typed path was refused.
        If (optAna1File.Checked And Ana1InputFile <> txtAna1PathName.Text) _
               Or (optAna2File.Checked And Ana2InputFile <> txtAna2PathName.Text) _
               Or (optBgm1File.Checked And Bgm1InputFile <> txtBgm1PathName.Text) _
               Or (optBgm2File.Checked And Bgm2InputFile <> txtBgm2PathName.Text) Then
            JobButtonEnable(False)
            Return
        End If

        ' Pre-fills the dialog with the folder from the previous run. When the dialog is
        ' cancelled, m_strCardPath keeps its old value.
        cardForm.Folder = m_strCardPath
        cardForm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        If cardForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If

        m_strCardPath = cardForm.Folder

        ' Disabled while the job runs, since DoEvents in NormalizeWav would dispatch another click.
        btnJob.Enabled = False
        Try
            ' Each channel follows the same pattern. A name that passes Is83FileName keeps its
            ' base name, and any other name becomes the channel's fixed name. For example,
            ' C:\in\OPEN.MP3 becomes <folder>OPEN.wav, while "Opening Theme.mp3" becomes
            ' <folder>ana1.wav.
            If Ana1InputFile <> "" Then
                If Is83FileName(Ana1InputFile) Then
                    outputFile = ConvertAudioFile(Ana1InputFile, m_strCardPath & Path.GetFileNameWithoutExtension(Ana1InputFile))
                Else
                    outputFile = ConvertAudioFile(Ana1InputFile, m_strCardPath & "ana1")
                End If
                ' ConvertAudioFile returns "" after it has already reported the problem, so the
                ' job stops without writing cmd.txt. The Return still passes through the Finally,
                ' which re-enables btnJob.
                If outputFile = "" Then Return
                cmdStr = cmdStr & "ANA1 " & Path.GetFileName(outputFile) & vbCrLf
            End If

            If Ana2InputFile <> "" Then
                If Is83FileName(Ana2InputFile) Then
                    outputFile = ConvertAudioFile(Ana2InputFile, m_strCardPath & Path.GetFileNameWithoutExtension(Ana2InputFile))
                Else
                    outputFile = ConvertAudioFile(Ana2InputFile, m_strCardPath & "ana2")
                End If
                If outputFile = "" Then Return
                cmdStr = cmdStr & "ANA2 " & Path.GetFileName(outputFile) & vbCrLf
            End If

            If Bgm1InputFile <> "" Then
                If Is83FileName(Bgm1InputFile) Then
                    outputFile = ConvertAudioFile(Bgm1InputFile, m_strCardPath & Path.GetFileNameWithoutExtension(Bgm1InputFile))
                Else
                    outputFile = ConvertAudioFile(Bgm1InputFile, m_strCardPath & "bgm1")
                End If
                If outputFile = "" Then Return
                cmdStr = cmdStr & "BGM1 " & Path.GetFileName(outputFile) & vbCrLf
            End If

            If Bgm2InputFile <> "" Then
                If Is83FileName(Bgm2InputFile) Then
                    outputFile = ConvertAudioFile(Bgm2InputFile, m_strCardPath & Path.GetFileNameWithoutExtension(Bgm2InputFile))
                Else
                    outputFile = ConvertAudioFile(Bgm2InputFile, m_strCardPath & "bgm2")
                End If
                If outputFile = "" Then Return
                cmdStr = cmdStr & "BGM2 " & Path.GetFileName(outputFile) & vbCrLf
            End If

            Try
                ' Overwrites any earlier cmd.txt. With Ana1 and Bgm1 set to files, it contains,
                ' for example, "ANA1 OPEN.wav" and "BGM1 bgm1.wav", each followed by CRLF.
                Using writer As StreamWriter = New StreamWriter(m_strCardPath & "cmd.txt", False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    writer.Write(cmdStr)
                End Using
            Catch ex As Exception
                MessageBox.Show("ファイル出力に失敗しました  " & ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return
            End Try

            If chkShow.Checked Then
                ' Opens the output folder through the shell, which is why m_strCardPath must be a
                ' real folder.
                System.Diagnostics.Process.Start(m_strCardPath)
            End If
            lblStatus.Text = m_strCardPath & " 出力完了"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Error)
            lblStatus.Text = ""
        Finally
            JobButtonEnable(True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks only the name part against 1 to 8 non-dot characters, optionally followed by a dot
    ''' and 1 to 3 more. For example, "ABCDEFGH.WAV" and "README" match, but "ABCDEFGHI.WAV",
    ''' "a.b.c" and "x.wave" do not. Spaces and other characters are not restricted.
    ''' </summary>
    Public Function Is83FileName(ByVal fileName As String) As Boolean
        Dim pattern As String

        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If

        Dim nameOnly = Path.GetFileName(fileName)

        ' 8.3 正規表現（条件に応じて追加）
        pattern = "^[^.]{1,8}(\.[^.]{1,3})?$"


        Return Regex.IsMatch(nameOnly, pattern, RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Chooses the action by extension and returns the full output path, or "" when the file is
    ''' missing, fails the header check or has an extension it does not handle. The extension is
    ''' chosen here, so callers pass a path without one. Exceptions from NormalizeWav or File.Copy
    ''' are left to the caller.
    ''' </summary>
    Private Function ConvertAudioFile(inputPathName As String, outputPathNameWithoutEXT As String) As String
        Dim outputFile As String = ""
        Dim ext As String

        ' Reports a missing file only on the status label, not in a message box.
        If Not FileIO.FileSystem.FileExists(inputPathName) Then
            lblStatus.Text = "エラー:ファイル[" & Path.GetFileName(inputPathName) & "]がありません"
            Return ""
        End If

        ext = Path.GetExtension(inputPathName)
        If String.Compare(ext, ".MP3", True) = 0 _
               Or String.Compare(ext, ".WMA", True) = 0 _
               Or String.Compare(ext, ".WAV", True) = 0 Then
            outputFile = outputPathNameWithoutEXT & ".wav"
            ' The Boolean result is ignored because NormalizeWav either returns True or throws.
            Call NormalizeWav(inputPathName, outputFile)
        End If

        If String.Compare(ext, ".SPM", True) = 0 Then
            outputFile = outputPathNameWithoutEXT & ".spm"

            Using reader As StreamReader = New StreamReader(inputPathName, System.Text.Encoding.GetEncoding("Shift_JIS"))
                ' 先頭16バイトを読み込む
                Dim buf(16) As Char
                Dim num As Integer
                ' Read can return fewer characters than asked for, so files shorter than 16
                ' characters are refused even when they start with the signature. The characters
                ' come from Shift_JIS decoding, not from raw bytes.
                num = reader.Read(buf, 0, 16)

                ' 文字列に変換して先頭3文字が"SPM"かを確認
                Dim s As String = New String(buf)
                If num >= 16 AndAlso s.StartsWith("SPM") Then
                    ' Copies the file unchanged and overwrites an existing output with the same
                    ' name.
                    File.Copy(inputPathName, outputFile, True)
                Else
                    MessageBox.Show(Path.GetFileName(inputPathName) & "ファイルの型式が正しくありません", "エラー",
                         System.Windows.Forms.MessageBoxButtons.OK,
                         System.Windows.Forms.MessageBoxIcon.Error)
                    Return ""
                End If
            End Using
        End If

        If String.Compare(ext, ".SPH", True) = 0 Then
            outputFile = outputPathNameWithoutEXT & ".sph"

            Using reader As StreamReader = New StreamReader(inputPathName, System.Text.Encoding.GetEncoding("Shift_JIS"))
                ' 先頭16バイトを読み込む
                Dim buf(16) As Char
                Dim num As Integer
                num = reader.Read(buf, 0, 16)

                ' 文字列に変換して先頭3文字が"SPH"かを確認
                Dim s As String = New String(buf)
                If num >= 16 AndAlso s.StartsWith("SPH") Then
                    File.Copy(inputPathName, outputFile, True)
                Else
                    MessageBox.Show(Path.GetFileName(inputPathName) & "ファイルの型式が正しくありません", "エラー",
                         System.Windows.Forms.MessageBoxButtons.OK,
                         System.Windows.Forms.MessageBoxIcon.Error)
                    Return ""
                End If
            End Using
        End If

        If outputFile <> "" Then
            Return outputFile
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Runs ffmpeg twice: first to measure the peak level, then to write a gain-adjusted 16-bit
    ''' PCM, 22050 Hz mono wav. The two DoEvents calls let the status label repaint while the UI
    ''' thread is blocked waiting on each process.
    ''' </summary>
    Public Function NormalizeWav(inputFile As String, outputFile As String) As Boolean
        lblStatus.Text = Path.GetFileName(inputFile) & "コンバート中"
        Application.DoEvents()

        ' 1回目：最大音量取得
        Dim analyzeInfo As New ProcessStartInfo()
        analyzeInfo.FileName = ExeName
        ' volumedetect writes its statistics to stderr, and the audio itself is discarded to the
        ' NUL device, so only stderr is read below.
        analyzeInfo.Arguments = "-i """ & inputFile & """ -af volumedetect -f null NUL"
        analyzeInfo.UseShellExecute = False
        analyzeInfo.CreateNoWindow = True
        analyzeInfo.RedirectStandardError = True
        analyzeInfo.RedirectStandardOutput = True

        Dim analyzeProcess As New System.Diagnostics.Process() With {.StartInfo = analyzeInfo}
        analyzeProcess.Start()
        ' Reading stderr to the end before WaitForExit keeps the child from blocking on a full
        ' redirected pipe while this thread waits for it.
        Dim analyzeOutput As String = analyzeProcess.StandardError.ReadToEnd()
        analyzeProcess.WaitForExit()
        analyzeProcess.Dispose()

        ' 最大音量（dB）を抽出
        Dim match As Match = Regex.Match(analyzeOutput, "max_volume:\s*(-?[0-9.]+)\s*dB")
        If Not match.Success Then
            Throw New Exception("最大音量を取得できませんでした。")
        End If
        ' Parsed with the invariant culture because ffmpeg always prints a dot as the decimal
        ' separator.
        Dim peakDb As Double = Double.Parse(match.Groups(1).Value, CultureInfo.InvariantCulture)

        ' ゲイン計算
        Dim gain As Double = m_GainSetting - peakDb

        ' 2回目：ノーマライズ処理
        Dim normalizeInfo As New ProcessStartInfo()
        normalizeInfo.FileName = ExeName
        ' -y overwrites an existing output. The gain is formatted to at most three decimals with a
        ' dot, so 5.5 becomes "volume=5.5dB" and 3.14159 becomes "volume=3.142dB".
        normalizeInfo.Arguments = "-y -i """ & inputFile & """ -af ""volume=" & gain.ToString("0.###", CultureInfo.InvariantCulture) & "dB"" -c:a pcm_s16le -ar 22050 -ac 1 """ & outputFile & """"
        normalizeInfo.UseShellExecute = False
        normalizeInfo.CreateNoWindow = True
        normalizeInfo.RedirectStandardError = True
        normalizeInfo.RedirectStandardOutput = True

        Using normalizeProcess As New System.Diagnostics.Process() With {.StartInfo = normalizeInfo}
            normalizeProcess.Start()
            Dim normalizeOutput As String = normalizeProcess.StandardError.ReadToEnd()
            normalizeProcess.WaitForExit()
            lblStatus.Text = Path.GetFileName(inputFile) & "コンバート完了"
            Application.DoEvents()

            ' A non-zero exit puts ffmpeg's stderr text into the exception message, which
            ' btnJob_Click then shows.
            If normalizeProcess.ExitCode <> 0 Then
                Throw New Exception("ffmpegでエラーが発生しました。" & Environment.NewLine & normalizeOutput)
            End If
        End Using

        Return True

    End Function

    ''' <summary>
    ''' FileSelect returns Nothing on cancel, and the stored path is left untouched in that case. A
    ''' chosen file still passes through the setter's extension check, which matters when the
    ''' all-files filter is used.
    ''' </summary>
    Private Sub btnAna1_Click(sender As Object, e As EventArgs) Handles btnAna1.Click
        Dim inputFile As String
        inputFile = FileSelect()
        If inputFile IsNot Nothing Then
            Ana1InputFile = inputFile
        End If
    End Sub

    Private Sub btnAna2_Click(sender As Object, e As EventArgs) Handles btnAna2.Click
        Dim inputFile As String
        inputFile = FileSelect()
        If inputFile IsNot Nothing Then
            Ana2InputFile = inputFile
        End If
    End Sub


    Private Sub btnBgm1_Click(sender As Object, e As EventArgs) Handles btnBgm1.Click
        Dim inputFile As String
        inputFile = FileSelect()
        If inputFile IsNot Nothing Then
            Bgm1InputFile = inputFile
        End If
    End Sub

    Private Sub btnBgm2_Click(sender As Object, e As EventArgs) Handles btnBgm2.Click
        Dim inputFile As String
        inputFile = FileSelect()
        If inputFile IsNot Nothing Then
            Bgm2InputFile = inputFile
        End If
    End Sub

    ''' <summary>
    ''' The second filter shows every file, so the extension rule is enforced by the setters, not by
    ''' this dialog.
    ''' </summary>
    Private Function FileSelect() As String
        Dim inputFile As String = Nothing
        Dim fd As OpenFileDialog = New OpenFileDialog()

        ' 対象とするファイルの種類は spm,sph,mp3,wma,wavとする
        fd.Filter = "音声ファイル(*.spm;*.sph;*.mp3;*.wma;*.wav)|*.spm;*.sph;*.mp3;*.wma;*.wav|すべてのファイル(*.*)|*.*"
        fd.FilterIndex = 1
        fd.Title = "音声ファイルを選択してください"
        fd.RestoreDirectory = True
        fd.CheckFileExists = True
        fd.CheckPathExists = True

        '  OKボタンがクリックされたとき、選択されたファイルを返す
        If fd.ShowDialog() = DialogResult.OK Then
            inputFile = fd.FileName
        End If

        Return inputFile
    End Function

    Private Sub Ana1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles txtAna1PathName.DragEnter

        'ドラッグされているデータがファイルかどうか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

            ' Only the number of dropped items is checked here. The extension is checked later, in
            ' the setter called from the DragDrop handler.
            If fileName.Length = 1 Then
                'ファイルの時は、Copyとする
                e.Effect = DragDropEffects.Copy
            Else
                '受け入れない
                e.Effect = DragDropEffects.None
            End If
        Else
            '受け入れない
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Ana2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles txtAna2PathName.DragEnter
        'ドラッグされているデータがファイルかどうか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

            If fileName.Length = 1 Then
                'ファイルの時は、Copyとする
                e.Effect = DragDropEffects.Copy
            Else
                '受け入れない
                e.Effect = DragDropEffects.None
            End If
        Else
            '受け入れない
            e.Effect = DragDropEffects.None
        End If
    End Sub


    Private Sub Bgm1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles txtBgm1PathName.DragEnter
        'ドラッグされているデータがファイルかどうか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

            If fileName.Length = 1 Then
                'ファイルの時は、Copyとする
                e.Effect = DragDropEffects.Copy
            Else
                '受け入れない
                e.Effect = DragDropEffects.None
            End If
        Else
            '受け入れない
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Bgm2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles txtBgm2PathName.DragEnter
        'ドラッグされているデータがファイルかどうか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

            If fileName.Length = 1 Then
                'ファイルの時は、Copyとする
                e.Effect = DragDropEffects.Copy
            Else
                '受け入れない
                e.Effect = DragDropEffects.None
            End If
        Else
            '受け入れない
            e.Effect = DragDropEffects.None
        End If
    End Sub


    Private Sub Ana1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
   Handles txtAna1PathName.DragDrop
        Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        ' The count is checked again because the drop data is read anew. Drops with more than one
        ' file are ignored silently.
        If fileName.Length = 1 Then
            Ana1InputFile = fileName(0)
        End If
    End Sub

    Private Sub Ana2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
  Handles txtAna2PathName.DragDrop
        Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        If fileName.Length = 1 Then
            Ana2InputFile = fileName(0)
        End If
    End Sub

    Private Sub bgm1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
Handles txtBgm1PathName.DragDrop
        Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        If fileName.Length = 1 Then
            Bgm1InputFile = fileName(0)
        End If
    End Sub

    Private Sub bgm2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
Handles txtBgm2PathName.DragDrop
        Dim fileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        If fileName.Length = 1 Then
            Bgm2InputFile = fileName(0)
        End If
    End Sub


    Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        Dim infoForm As AboutBox1

        infoForm = New AboutBox1
        infoForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets both options by hand so the pair stays exclusive even when Load calls this directly. It
    ''' disables the path box and browse button but keeps the stored path.
    ''' </summary>
    Private Sub optAna1BuiltIn_Clicked(sender As Object, e As EventArgs) Handles optAna1BuiltIn.Click
        optAna1BuiltIn.Checked = True
        optAna1File.Checked = False
        txtAna1PathName.Enabled = False
        btnAna1.Enabled = False
    End Sub

    Private Sub optAna2BuiltIn_Clicked(sender As Object, e As EventArgs) Handles optAna2BuiltIn.Click
        optAna2BuiltIn.Checked = True
        optAna2File.Checked = False
        txtAna2PathName.Enabled = False
        btnAna2.Enabled = False
    End Sub

    Private Sub optBgm1BuiltIn_Clicked(sender As Object, e As EventArgs) Handles optBgm1BuiltIn.Click
        optBgm1BuiltIn.Checked = True
        optBgm1File.Checked = False
        txtBgm1PathName.Enabled = False
        btnBgm1.Enabled = False
    End Sub

    Private Sub optBgm2BuiltIn_Clicked(sender As Object, e As EventArgs) Handles optBgm2BuiltIn.Click
        optBgm2BuiltIn.Checked = True
        optBgm2File.Checked = False
        txtBgm2PathName.Enabled = False
        btnBgm2.Enabled = False
    End Sub

    Private Sub optAna1File_Clicked(sender As Object, e As EventArgs) Handles optAna1File.Click
        optAna1BuiltIn.Checked = False
        optAna1File.Checked = True
        txtAna1PathName.Enabled = True
        btnAna1.Enabled = True
    End Sub

    Private Sub optAna2File_Clicked(sender As Object, e As EventArgs) Handles optAna2File.Click
        optAna2BuiltIn.Checked = False
        optAna2File.Checked = True
        txtAna2PathName.Enabled = True
        btnAna2.Enabled = True
    End Sub

    Private Sub optBgm1File_Clicked(sender As Object, e As EventArgs) Handles optBgm1File.Click
        optBgm1BuiltIn.Checked = False
        optBgm1File.Checked = True
        txtBgm1PathName.Enabled = True
        btnBgm1.Enabled = True
    End Sub

    Private Sub optBgm2File_Clicked(sender As Object, e As EventArgs) Handles optBgm2File.Click
        optBgm2BuiltIn.Checked = False
        optBgm2File.Checked = True
        txtBgm2PathName.Enabled = True
        btnBgm2.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the key with write access and creates it if it is missing, so a first run leaves an
    ''' empty key and all defaults in place.
    ''' </summary>
    Private Sub LoadSetting()
        Dim objReg As RegistryKey
        Dim strKeyPath As String
        Dim objVal As Object
        Dim strVal As String

        strKeyPath = "Software\" & REG_ROOT _
            & "\" & Application.ProductName

        Try
            objReg = Registry.CurrentUser.OpenSubKey(strKeyPath, True)

            If objReg Is Nothing Then
                objReg = Registry.CurrentUser.CreateSubKey(strKeyPath)
            End If
            objVal = objReg.GetValue("GainSetting")
            If objVal IsNot Nothing Then
                ' GainSetting is stored as text by SaveSetting and converted back with CDbl.
                m_GainSetting = CDbl(objVal)
            End If
            ' Only the Checked state is set here. Enabling the paired box and button is done by
            ' the Click handlers that Load calls afterwards.
            optAna1File.Checked = get_Registry_Bool(objReg, "Ana1File", False)
            strVal = get_Registry_Str(objReg, "Ana1FilePath", "")
            If strVal <> "" Then
                ' Goes through the setter, so a saved path with an unsupported extension is
                ' dropped and its box stays empty.
                Ana1InputFile = strVal
            End If
            optAna2File.Checked = get_Registry_Bool(objReg, "Ana2File", False)
            strVal = get_Registry_Str(objReg, "Ana2FilePath", "")
            If strVal <> "" Then
                Ana2InputFile = strVal
            End If
            optBgm1File.Checked = get_Registry_Bool(objReg, "Bgm1File", False)
            strVal = get_Registry_Str(objReg, "bgm1FilePath", "")
            If strVal <> "" Then
                Bgm1InputFile = strVal
            End If
            optBgm2File.Checked = get_Registry_Bool(objReg, "Bgm2File", False)
            strVal = get_Registry_Str(objReg, "bgm2FilePath", "")
            If strVal <> "" Then
                Bgm2InputFile = strVal
            End If

            objReg.Close()
        Catch ex As Exception
            MessageBox.Show("Error(LoadNetSetting) : """ & ex.Message & """",
                            Me.Text,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the text box contents rather than the stored paths, so a typed path that was never
    ''' accepted is still saved and checked again on the next load.
    ''' </summary>
    Private Sub SaveSetting()
        Dim objReg As RegistryKey
        Dim strKeyPath As String

        strKeyPath = "Software\" & REG_ROOT _
            & "\" & Application.ProductName

        Try
            objReg = Registry.CurrentUser.OpenSubKey(strKeyPath, True)
            If objReg Is Nothing Then
                objReg = Registry.CurrentUser.CreateSubKey(strKeyPath)
            End If
            objReg.SetValue("GainSetting", CStr(m_GainSetting))
            ' The options are stored as DWord 1 or 0, which get_Registry_Bool turns back into a
            ' Boolean through CBool, where any non-zero value is True.
            objReg.SetValue("Ana1File", If(optAna1File.Checked, 1, 0), RegistryValueKind.DWord)
            objReg.SetValue("Ana1FilePath", txtAna1PathName.Text)
            objReg.SetValue("Ana2File", If(optAna2File.Checked, 1, 0), RegistryValueKind.DWord)
            objReg.SetValue("Ana2FilePath", txtAna2PathName.Text)
            objReg.SetValue("Bgm1File", If(optBgm1File.Checked, 1, 0), RegistryValueKind.DWord)
            objReg.SetValue("bgm1FilePath", txtBgm1PathName.Text)
            objReg.SetValue("Bgm2File", If(optBgm2File.Checked, 1, 0), RegistryValueKind.DWord)
            objReg.SetValue("bgm2FilePath", txtBgm2PathName.Text)
            objReg.Close()
        Catch ex As Exception
            MessageBox.Show("Error(SaveSetting) : """ & ex.Message & """",
                            Me.Text,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Falls back to the default both when the value is absent and when CInt cannot convert it.
    ''' </summary>
    Public Shared Function get_Registry_Int(ByVal Reg As RegistryKey, ByVal strKeyString As String, ByVal iDefault As Integer) As Integer
        Dim objVal As Object
        objVal = Reg.GetValue(strKeyString)
        If Not (objVal Is Nothing) Then
            Try
                Return CInt(objVal)
            Catch ex As Exception
                Return iDefault
            End Try
        Else
            Return iDefault
        End If
    End Function

    ''' <summary>
    ''' Converts whatever value type is stored with CStr. Only an absent value gives the default.
    ''' </summary>
    Public Shared Function get_Registry_Str(ByVal Reg As RegistryKey, ByVal strKeyString As String, ByVal strDefault As String) As String
        Dim objVal As Object
        objVal = Reg.GetValue(strKeyString)
        If Not (objVal Is Nothing) Then
            Return CStr(objVal)
        Else
            Return strDefault
        End If
    End Function

    ''' <summary>
    ''' Unlike get_Registry_Int, a value that CBool cannot convert is not caught here and is passed
    ''' to the caller's Try.
    ''' </summary>
    Public Shared Function get_Registry_Bool(ByVal Reg As RegistryKey, ByVal strKeyString As String, ByVal blnDefault As Boolean) As Boolean
        Dim objVal As Object

        objVal = Reg.GetValue(strKeyString)
        If Not (objVal Is Nothing) Then
            Return CBool(objVal)
        Else
            Return blnDefault
        End If
    End Function

    Private Sub mnuHelp_Click(sender As Object, e As EventArgs) Handles mnuHelp.Click
        ' Hands a web address to the shell, which opens it in the default handler.
        System.Diagnostics.Process.Start("https://www.brimerel.example/products/products-original/pop/manual-ybconverter/")
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including when the close follows a failed load, so the current form
        ' state always replaces the saved values.
        Call SaveSetting()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Hands a web address to the shell in the same way as the help menu.
        System.Diagnostics.Process.Start("https://www.brimerel.example/bgm-download/")
    End Sub
End Class
