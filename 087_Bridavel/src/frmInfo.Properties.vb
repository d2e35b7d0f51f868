' Keeps one shared form instance, derives a ".WINI" path from a given existing file and enables
' cmdInit(1) only when that path is set, and exposes the selected tab index and a mouse-fix
' toggle.
Option Compare Text

Partial Friend Class frmInfo
    Inherits System.Windows.Forms.Form

    Public WithEvents pos_reverse As System.Windows.Forms.Button

    '　Formのインスタンス参照用

    '　インスタンスへの参照を返す
    Public Shared ReadOnly Property Instance() As frmInfo
        Get
            ' A closed, disposed form is replaced, so callers always get a usable one.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmInfo
            End If
            Return _instance
        End Get
    End Property

    Public WriteOnly Property FilePath() As String
        Set(ByVal Value As String)
            Dim x As String = Value
            If IO.File.Exists(x) = True Then
                ' For example, "C:\a\b.txt" gives "C:\a\b.WINI".
                m_IniPath = IO.Path.GetDirectoryName(x) & "\" & IO.Path.GetFileNameWithoutExtension(x) & ".WINI"
            Else
                m_IniPath = ""
            End If
            If m_IniPath = "" Then
                cmdInit(1).Enabled = False
            Else
                cmdInit(1).Enabled = True
            End If
        End Set
    End Property

    Public ReadOnly Property infoNo() As Short
        Get
            ' This is -1 when no tab is selected.
            infoNo = tabInfo.SelectedIndex
        End Get
    End Property

    Public Sub AltMouseFix()
        m_MouseFix = Not m_MouseFix
    End Sub
End Class
