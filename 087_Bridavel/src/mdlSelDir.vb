Option Compare Text
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.IO

''' <summary>
''' Folder selection, once through the native dialog of TSSP.dll, now through the Windows Forms
''' folder dialog.
''' </summary>
Module mdlSelDir

    '  フォルダ選択ダイアログを開く関数
    '  strCaption   : タイトルに表示するキャプション
    '  lngOwnerHwnd : ダイアログの階層の親となるwindowハンドル
    '  strDefFolder : 初期フォルダのパス
    Public Function SelectFolder(ByRef strCaption As String, ByRef lngOwnerHwnd As Integer, ByRef strDefFolder As String) As String
        Try

            Dim strTemp As String
            Dim fInf As System.IO.FileInfo

            ' A missing or invalid default falls back to the current directory. FullName yields
            ' the absolute form of the path.
            If Directory.Exists(strDefFolder) = True Then
                fInf = My.Computer.FileSystem.GetFileInfo(strDefFolder)

                'ファイル情報からエクスプローラ形式でのフォルダパスを取得
                strTemp = fInf.FullName
            Else
                strTemp = CurDir()
            End If

            ' The folder dialog of TSSP.dll exists only on Windows; the Windows Forms folder
            ' dialog asks the same question. A cancelled dialog keeps strTemp as the starting
            ' folder, as a nonzero TSSP_SelectPath result did.
            Using dlg As New System.Windows.Forms.FolderBrowserDialog
                dlg.Description = strCaption
                dlg.SelectedPath = strTemp
                Dim owner As System.Windows.Forms.Control = Nothing
                If lngOwnerHwnd <> 0 Then owner = System.Windows.Forms.Control.FromHandle(New IntPtr(lngOwnerHwnd))
                Dim res As System.Windows.Forms.DialogResult
                If owner IsNot Nothing Then
                    res = dlg.ShowDialog(owner)
                Else
                    res = dlg.ShowDialog()
                End If
                If res = System.Windows.Forms.DialogResult.OK Then
                    strTemp = dlg.SelectedPath
                    If strTemp = Nothing Then
                        Return strTemp
                    End If
                End If
            End Using

            ' "C:\Data\" becomes "C:\Data". A root such as "C:\" becomes "C:".
            If Right(strTemp, 1) = "\" Then strTemp = Left(strTemp, Len(strTemp) - 1)
            Return strTemp
        Catch ex As Exception
            Return My.Application.Info.DirectoryPath
        End Try
    End Function

End Module
