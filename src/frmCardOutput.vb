' Lets the user pick a removable drive, shows its total and free capacity, and enables OK only
' while that drive is ready. Load fills the drive list and preselects the drive whose letter
' matches Folder, so the caller should set Folder before the form loads. Selecting an entry sets
' Folder to that drive's root and refreshes the labels. A four-second timer repeats the refresh,
' so inserting or removing media updates the display.
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.Runtime.InteropServices

Public Class frmCardOutput

    Private m_strFolder As String

    ''' <summary>
    ''' Shell API that writes a byte count as short readable text into a caller-supplied buffer;
    ''' VBByRefStr lets the native call fill the preallocated String in place.
    ''' </summary>
    <DllImport("SHLWAPI.DLL", EntryPoint:="StrFormatByteSize64A", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function StrFormatByteSize64A(ByVal qdw As Long, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pszBuf As String, ByVal uiBufSize As Integer) As Integer
    End Function

    Private Sub frmCardOutput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intRemovable As Integer = 0

        lblMemo1.Text = ""
        lblMemo2.Text = ""
        Timer1.Interval = 4000 'ms単位 4秒
        Timer1.Start()

        btnOK.Enabled = False

        cboDrive.Items.Clear()

        ' Only removable drives are added, so intRemovable is both the count so far and the index
        ' of the item just added.
        For Each itemDrv As DriveInfo In System.IO.DriveInfo.GetDrives()
            If itemDrv.DriveType = DriveType.Removable Then
                cboDrive.Items.Add(itemDrv.Name & " (リムーバブルディスク)")
                If m_strFolder IsNot Nothing And m_strFolder <> "" Then
                    ' Compares drive letters only, case-sensitively; Folder "E:\data" selects the
                    ' "E:\ (...)" entry.
                    If itemDrv.Name(0) = m_strFolder(0) Then
                        cboDrive.SelectedIndex = intRemovable
                    End If
                End If
                intRemovable = intRemovable + 1
            End If
        Next

        If intRemovable = 0 Then
            cboDrive.Items.Add("リムーバブルディスクがありません")
        End If

        ' With no match, or only the placeholder, the first item is selected; this raises
        ' SelectedIndexChanged, so the labels fill on load.
        If cboDrive.SelectedIndex < 0 Then
            cboDrive.SelectedIndex = 0
        End If

    End Sub

    Public Property Folder() As String
        Set(ByVal value As String)
            m_strFolder = value
        End Set
        Get
            Return m_strFolder
        End Get
    End Property

    Private Sub cboDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDrive.SelectedIndexChanged

        Dim strDrvBuf As String
        Dim strDriveId As String

        strDrvBuf = CStr(cboDrive.SelectedItem)
        ' Only real drive entries have ':' at index 1, so the placeholder text is skipped and the
        ' labels stay blank.
        If strDrvBuf(1) = ":" Then
            strDriveId = strDrvBuf(0)
            ' A letter outside A-Z leaves m_strFolder unchanged, and the previous drive is shown
            ' again.
            If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", strDriveId) >= 1 Then
                m_strFolder = strDriveId & ":\"
            End If

            DispDriveInfo(m_strFolder)

        End If

    End Sub

    Private Shared Function fGetFormatByteSize(ByVal myFileSize As Long) As String
        'StrFormatByteSize64を呼ぶために、あらかじめ必要な容量を取得する
        Dim strText As String = New String(ControlChars.NullChar, 64)

        StrFormatByteSize64A(myFileSize, strText, strText.Length)

        ' The API null-terminates inside the 64-character buffer; trimming removes the unused
        ' padding.
        fGetFormatByteSize = strText.TrimEnd(ControlChars.NullChar)
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Refreshes the selected entry as selecting it does, so the placeholder shows no drive.
        cboDrive_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub frmCardOutput_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Stops further Tick events from refreshing controls on a closing form.
        Timer1.Dispose()
    End Sub

    Private Sub DispDriveInfo(ByVal strDir As String)

        Dim info As DriveInfo

        If strDir IsNot Nothing AndAlso strDir.Length > 0 Then
            info = New DriveInfo(strDir(0))            'ドライブを示す文字列からドライブ情報を取得する
            ' A drive can become unready between this check and reading its sizes; the Catch shows
            ' the same not-ready state.
            If info.IsReady Then
                Try
                    lblMemo1.Text = "  総容量　　: " & fGetFormatByteSize(info.TotalSize) & "バイト"
                    lblMemo2.Text = "  空き容量  : " & fGetFormatByteSize(info.AvailableFreeSpace) & "バイト"
                    btnOK.Enabled = True
                Catch ex As Exception
                    lblMemo1.Text = "準備できていません"
                    lblMemo2.Text = ""
                    btnOK.Enabled = False
                End Try
            Else
                lblMemo1.Text = "準備できていません"
                lblMemo2.Text = ""
                btnOK.Enabled = False
            End If
        End If

    End Sub

End Class
