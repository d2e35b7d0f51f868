''' <summary>
''' Holds weld marking display settings in one instance that is created the first time Instance is
''' read. Its read-only properties start at built-in defaults, and Load overwrites them once, during
''' construction. Load scans a key=value text file named by FileName in the process's current
''' directory, one line at a time. Each recognised key replaces its field and anything else is
''' ignored. Lengths are divided by 1000 before they are stored, colours are read as hexadecimal
''' text, and nothing is written back to the file.
''' </summary>
Public Class CWeldSetup
    'ファイル
    Private Const FileName As String = "WeldSetup.ini"
    'セクション
    Private Const Section As String = "WELD"
    'キー
    '・マーキング種類
    Private Const KeyMarkStyle As String = "MarkStyle"
    '・定値：球・直方体
    Private Const DataMarkStyleSphere As String = "Sphere"
    Private Const DataMarkStyleCube As String = "Cube"
    '・クレオ　大球半径
    Private Const KeyCreoBigSphereRadius As String = "CreoBigSphereRadius"
    '・クレオ　小球半径
    Private Const KeyCreoSmallSphereRadius As String = "CreoSmallSphereRadius"
    '・クレオ　球ピッチ
    Private Const KeyCreoSpherePitch As String = "CreoSpherePitch"
    '・クレオ　色
    Private Const KeyCreoSphereColor As String = "CreoSphereColor"
    Private Const KeyCreoSphereColorPick As String = "CreoSphereColorPick"
    '・導通　大球半径
    Private Const KeyTurnGreenBigSphereRadius As String = "TurnGreenBigSphereRadius"
    '・導通　小球半径
    Private Const KeyTurnGreenSmallSphereRadius As String = "TurnGreenSmallSphereRadius"
    '・導通　球ピッチ
    Private Const KeyTurnGreenSpherePitch As String = "TurnGreenSpherePitch"
    '・導通　色
    Private Const KeyTurnGreenSphereColor As String = "TurnGreenSphereColor"
    Private Const KeyTurnGreenSphereColorPick As String = "TurnGreenSphereColorPick"
    '・導通　ジョブ名色
    Private Const KeyTurnGreenJobNameColor As String = "TurnGreenJobNameColor"
    ' TCPポート番号
    Private Const KeyTcpPortNo As String = "TcpPortNo"

    ''' <summary>
    ''' Set on the first access to Instance. It stays Nothing if Load throws inside the constructor,
    ''' so the next access to Instance reads the file again.
    ''' </summary>
    Private Shared _instance As CWeldSetup = Nothing

#Region "設定"
    ''' <summary>
    ''' Load sets these from the texts in DataMarkStyleSphere and DataMarkStyleCube, so the numeric
    ''' values play no part in reading the file.
    ''' </summary>
    Public Enum MarkStyleType
        Sphere = 101
        Cube = 102
    End Enum
    ''' <summary>
    ''' Stays Cube when the file has no MarkStyle line or when its value matches neither text
    ''' exactly.
    ''' </summary>
    Private _markStyle As MarkStyleType = MarkStyleType.Cube
    Public ReadOnly Property MarkStyle() As MarkStyleType
        Get
            Return _markStyle
        End Get
    End Property

    ''' <summary>
    ''' This default is already in stored units: a file value of 10 becomes 10 / 1000 = 0.01, the
    ''' same as this default.
    ''' </summary>
    Private _creoBigSphereRadius As Single = 0.01
    Public ReadOnly Property CreoBigSphereRadius() As Single
        Get
            Return _creoBigSphereRadius
        End Get
    End Property

    Private _creoSmallSphereRadius As Single = 0.005
    Public ReadOnly Property CreoSmallSphereRadius() As Single
        Get
            Return _creoSmallSphereRadius
        End Get
    End Property

    ''' <summary>
    ''' Load raises any pitch from the file that is below 0.005 up to 0.005. The default of 0.02
    ''' already meets that floor.
    ''' </summary>
    Private _creoSpherePitch As Single = 0.02
    Public ReadOnly Property CreoSpherePitch() As Single
        Get
            Return _creoSpherePitch
        End Get
    End Property

    ''' <summary>
    ''' Read from hexadecimal text with no prefix: CreoSphereColor=FF00FFFF produces this same
    ''' default value.
    ''' </summary>
    Private _creoSphereColor As ULong = &HFF00FFFF&
    Public ReadOnly Property CreoSphereColor() As ULong
        Get
            Return _creoSphereColor
        End Get
    End Property

    Private _creoSphereColorPick As ULong = &HFF0000FF&
    Public ReadOnly Property CreoSphereColorPick() As ULong
        Get
            Return _creoSphereColorPick
        End Get
    End Property

    Private _turnGreenBigSphereRadius As Single = 0.01
    Public ReadOnly Property TurnGreenBigSphereRadius() As Single
        Get
            Return _turnGreenBigSphereRadius
        End Get
    End Property

    Private _turnGreenSmallSphereRadius As Single = 0.005
    Public ReadOnly Property TurnGreenSmallSphereRadius() As Single
        Get
            Return _turnGreenSmallSphereRadius
        End Get
    End Property

    ''' <summary>
    ''' Unlike the Creo pitch, a file value here is stored without a lower bound, so a value of 0
    ''' gives a pitch of 0.
    ''' </summary>
    Private _turnGreenSpherePitch As Single = 0.02
    Public ReadOnly Property TurnGreenSpherePitch() As Single
        Get
            Return _turnGreenSpherePitch
        End Get
    End Property

    Private _turnGreenSphereColor As ULong = &HFFFF0000&
    Public ReadOnly Property TurnGreenSphereColor() As ULong
        Get
            Return _turnGreenSphereColor
        End Get
    End Property

    Private _turnGreenSphereColorPick As ULong = &HFFFFA07A&
    Public ReadOnly Property TurnGreenSphereColorPick() As ULong
        Get
            Return _turnGreenSphereColorPick
        End Get
    End Property

    ''' <summary>
    ''' Kept as the raw text after '=', with no hexadecimal parsing or checking, unlike the other
    ''' colour settings.
    ''' </summary>
    Private _turnGreenJobNameColor As String = "000000"
    Public ReadOnly Property TurnGreenJobNameColor() As String
        Get
            Return _turnGreenJobNameColor
        End Get
    End Property

    ''' <summary>
    ''' Stored as an Integer but returned through a String property, so callers get its decimal
    ''' text, for example "60000".
    ''' </summary>
    Private _tcpPortNo As Integer = 60000
    Public ReadOnly Property TcpPortNo() As String
        Get
            Return _tcpPortNo
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The first call builds the object, which reads the file. Later calls return that same object,
    ''' so changes made to the file afterwards are not seen.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As CWeldSetup
        Get
            If _instance Is Nothing Then
                _instance = New CWeldSetup
            End If
            Return _instance
        End Get
    End Property

    Private Sub New()
        '読込み
        Load()
    End Sub

    ''' <summary>
    ''' Returns False when the file is absent and leaves every default in place. Text that
    ''' Single.Parse, Integer.Parse or Convert.ToInt64 rejects throws out of Load, and the lines
    ''' after it are not read. Fields already set from earlier lines keep their new values.
    ''' </summary>
    Private Function Load() As Boolean
        'ファイルあり?
        If Not IO.File.Exists(FileName) Then
            Return False
        End If

        Dim strLine As String
        Dim arySplit
        With New IO.StreamReader(FileName)
            Try
                Do Until .Peek = -1
                    strLine = .ReadLine
                    ' Only lines that split into exactly two parts are used. Lines without '=',
                    ' such as a [WELD] section header, are skipped, and so are lines like A=B=C,
                    ' which split into three parts. Keys are matched whatever section they sit in,
                    ' and a later duplicate key overwrites an earlier one.
                    arySplit = Split(strLine, "=")
                    If UBound(arySplit) = 1 Then
                        Select Case arySplit(0)
                            Case KeyMarkStyle ' マーキング種類
                                If arySplit(1).Equals(DataMarkStyleCube) Then
                                    _markStyle = MarkStyleType.Cube
                                ElseIf arySplit(1).Equals(DataMarkStyleSphere) Then
                                    _markStyle = MarkStyleType.Sphere
                                End If

                            Case KeyCreoBigSphereRadius ' クレオ　大球半径
                                ' Example: CreoBigSphereRadius=10 stores 10 / 1000 = 0.01. The
                                ' same division by 1000 applies to every radius and pitch key.
                                _creoBigSphereRadius = Single.Parse(arySplit(1)) / 1000I

                            Case KeyCreoSmallSphereRadius ' クレオ　小球半径
                                _creoSmallSphereRadius = Single.Parse(arySplit(1)) / 1000

                            Case KeyCreoSpherePitch ' クレオ　球ピッチ
                                _creoSpherePitch = Single.Parse(arySplit(1)) / 1000I

                                ' Trace: a file value of 3 gives 0.003, which is below the floor
                                ' and becomes 0.005. A file value of 5 gives exactly 0.005 and is
                                ' kept.
                                If _creoSpherePitch < 0.005 Then
                                    _creoSpherePitch = 0.005
                                End If

                            Case KeyCreoSphereColor  ' クレオ　色
                                ' Convert.ToInt64 with base 16 throws on characters that are not
                                ' hexadecimal digits.
                                _creoSphereColor = Convert.ToInt64(arySplit(1), 16)

                            Case KeyCreoSphereColorPick ' クレオ　色
                                _creoSphereColorPick = Convert.ToInt64(arySplit(1), 16)

                            Case KeyTurnGreenBigSphereRadius ' 導通　大球半径
                                _turnGreenBigSphereRadius = Single.Parse(arySplit(1)) / 1000I

                            Case KeyTurnGreenSmallSphereRadius ' 導通　小球半径
                                _turnGreenSmallSphereRadius = Single.Parse(arySplit(1)) / 1000I

                            Case KeyTurnGreenSpherePitch ' 導通　球ピッチ
                                _turnGreenSpherePitch = Single.Parse(arySplit(1)) / 1000I

                            Case KeyTurnGreenSphereColor ' 導通　色
                                _turnGreenSphereColor = Convert.ToInt64(arySplit(1), 16)

                            Case KeyTurnGreenSphereColorPick ' 導通　色
                                _turnGreenSphereColorPick = Convert.ToInt64(arySplit(1), 16)

                            Case KeyTurnGreenJobNameColor ' 導通　ジョブ名色
                                _turnGreenJobNameColor = arySplit(1)

                            Case KeyTcpPortNo ' TCPポート番号
                                _tcpPortNo = Integer.Parse(arySplit(1))
                        End Select
                    End If
                Loop
            Finally
                ' Runs whether the loop finishes or a parse throws, so the file is released before
                ' any exception leaves the constructor.
                .Dispose()
            End Try
        End With
    End Function
End Class
