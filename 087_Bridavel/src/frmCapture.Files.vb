Option Strict Off
Option Explicit On

Partial Friend Class frmCapture

    ''' <summary>The recording: fixed-length AnimationData records in the temporary folder.</summary>
    Private ReadOnly Property recFilePath As String
        Get
            Return g_TempFolder & "\Animation.ANIM"
        End Get
    End Property

    ''' <summary>Opens the recording to add frames at its end; a new recording starts a new file.</summary>
    Private Function openRecFile() As Boolean
        Try
            IO.Directory.CreateDirectory(g_TempFolder)
            m_RecData.Initialize()
            m_FileNo = CShort(FreeFile())
            FileOpen(m_FileNo, recFilePath, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Default, Len(m_RecData))
            Dim frames As Integer = CInt(LOF(m_FileNo) \ Len(m_RecData))
            Seek(m_FileNo, frames + 1)
            m_bNewRec = True
            Return True
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the recording for playback with the frames around the present clock; with bShow the
    ''' frame at that time is shown at once (a jump of the time bar).
    ''' </summary>
    Private Function openPlayFile(ByVal bShow As Boolean) As Boolean
        If Not m_bFileExist OrElse Not IO.File.Exists(recFilePath) Then Return False
        Try
            m_PlayData(0).Initialize()
            m_PlayData(1).Initialize()
            m_FileNo = CShort(FreeFile())
            FileOpen(m_FileNo, recFilePath, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(m_PlayData(0)))
            If LOF(m_FileNo) = 0 Then
                FileClose(m_FileNo)
                Return False
            End If
            setTimePosition(True, True)
            If bShow Then
                setTimePosition(True)
                setSlider(m_Clock)
            End If
            Return True
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>Saves the recording under a name the user chooses.</summary>
    Private Sub saveFile()
        If Not m_bFileExist Then Exit Sub
        Using dlg As New SaveFileDialog
            dlg.Filter = "Animation (*." & gc_FileExtAnimation & ")|*." & gc_FileExtAnimation
            If m_FilePath <> "" Then dlg.FileName = IO.Path.GetFileName(m_FilePath)
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            IO.File.Copy(recFilePath, dlg.FileName, True)
            m_FilePath = dlg.FileName
        End Using
    End Sub

    ''' <summary>Makes a saved recording the one to play; the time bar spans its length.</summary>
    Private Sub loadFile()
        Using dlg As New OpenFileDialog
            dlg.Filter = "Animation (*." & gc_FileExtAnimation & ")|*." & gc_FileExtAnimation
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            IO.Directory.CreateDirectory(g_TempFolder)
            IO.File.Copy(dlg.FileName, recFilePath, True)
            m_FilePath = dlg.FileName
        End Using
        ' The last frame's clock is the recording's length.
        Dim last As AnimationData
        last.Initialize()
        Dim fn As Integer = FreeFile()
        FileOpen(fn, recFilePath, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(last))
        Try
            Dim frames As Integer = CInt(LOF(fn) \ Len(last))
            m_bFileExist = frames > 0
            If m_bFileExist Then
                FileGet(fn, last, frames)
                m_RecTime = last.clock
            End If
        Finally
            FileClose(fn)
        End Try
        m_Clock = 0
        setSlider(m_RecTime, True)
        setSlider(m_Clock)
        mnSubFile.Item(3).Enabled = m_bFileExist
    End Sub
End Class
