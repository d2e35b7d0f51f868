Option Compare Text
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Wraps the native folder dialog in TSSP.dll. Declare without Ansi or Unicode passes strings as
''' ANSI.
''' </summary>
Module mdlSelDir
    '■API
    Private Declare Function TSSP_SelectPath Lib "TSSP.dll" (ByVal hPrntWnd As Integer, ByVal strTitl As String, _
                                                             ByVal strMsg As String, ByVal strInitPath As String, _
                                                             ByVal strSelPath As String, ByVal lngSelPathLen As Integer) As Integer
    Private Declare Function TSSP_GetErrorNo Lib "TSSP.dll" () As Integer

    '  フォルダ選択ダイアログを開く関数
    '  strCaption   : タイトルに表示するキャプション
    '  lngOwnerHwnd : ダイアログの階層の親となるwindowハンドル
    '  strDefFolder : 初期フォルダのパス
    Public Function SelectFolder(ByRef strCaption As String, ByRef lngOwnerHwnd As Integer, ByRef strDefFolder As String) As String
        Try

            Dim lngRet As Integer
            Dim strSelectedFolder As FixedLengthString
            ' 1000-character buffer; its length is passed as the size limit.
            strSelectedFolder = New FixedLengthString(1000)

            Dim iPos As Short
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

            ' Zero is taken as a confirmed selection. Any other value keeps strTemp as the
            ' starting folder.
            lngRet = TSSP_SelectPath(lngOwnerHwnd, _
                                     strCaption, _
                                     "", _
                                     strTemp, _
                                     strSelectedFolder.Value, _
                                     Len(strSelectedFolder.Value))
            If lngRet = 0 Then
                ' The result is NUL-terminated inside the fixed buffer. Everything from the first
                ' Chr(0) on is dropped.
                iPos = InStr(strSelectedFolder.Value, Chr(0))
                If iPos > 0 Then
                    strTemp = Left(strSelectedFolder.Value, iPos - 1)
                Else
                    strTemp = strSelectedFolder.Value
                End If

                ' "=" with Nothing is also true for "", so an empty result is returned as-is,
                ' skipping the trim below.
                If strTemp = Nothing Then
                    Return strTemp
                End If
            End If

            ' "C:\Data\" becomes "C:\Data". A root such as "C:\" becomes "C:".
            If Right(strTemp, 1) = "\" Then strTemp = Left(strTemp, Len(strTemp) - 1)
            Return strTemp
        Catch ex As Exception
            Return My.Application.Info.DirectoryPath
        End Try
    End Function

End Module
