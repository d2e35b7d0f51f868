' Receives KOMMICS frames over TCP. The listener accepts one client at a time on a background
' thread, then repeatedly reads a 4-byte header and the data section that follows it. Both are
' turned into uppercase hex text and handed to the position object. getHeadder must run before
' getDataSection, because it leaves commandType and dataSize in fields for the data read. When the
' peer closes or a read fails while connected, the client and the listener are closed and the loop
' accepts again; ConnectClose ends the loop.
Option Compare Text

Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Class CKOMMICSrecieve
    Inherits System.Net.Sockets.TcpListener

    '-----------------------------------------------------------------------'
    'KOMMICSプロトコル用　クラス'
    '-----------------------------------------------------------------------'

    '定数定義'
    Private Const mc_STX As Integer = 2   'HEX'
    ''' <summary>
    ''' Both markers are compared as plain numbers. mc_ETB is compared with the trailing byte parsed
    ''' from hex, so 0x17 gives 23. mc_STX is compared with the first header byte's hex text read as
    ''' a number, which is 2 for "02".
    ''' </summary>
    Private Const mc_ETB As Integer = 23   'HEX'

    Public Property myEncoding As Encoding

    Public socketClient As TcpClient   '受信クライアント'
    Private acceptThraed As Threading.Thread
    Private position As New CKOMMICSPosition
    Private acceptThraedFlag As Boolean = True
    Private connectionFlag As Boolean = False
    Private positionFlag As Boolean = False
    ''' <summary>
    ''' receiveText holds hex text that Convert has not yet consumed; receiveSubtext holds the one
    ''' frame currently being handed on.
    ''' </summary>
    Private receiveText As String
    Private receiveSubtext As String
    ''' <summary>
    ''' Set by getHeadder and read by the next getDataSection call; dataSize is kept as decimal text
    ''' and converted back with CInt.
    ''' </summary>
    Private Property commandType As String    'ヘッダー:コマンドタイプ'
    Private Property dataSize As String    'ヘッダー:データサイズ'

    '----------------------------------------------------------------------------'
    '* 関数名:CKOMMICSrecieve'
    '関　数:コンストラクタ'
    '機　能:受信待ちスレッドを開始する。'
    '・引　数:ipAdrs, portNo'
    '         ipAdrs:IPAddress型、portNo:Integer型 '
    '・戻り値:なし'
    '----------------------------------------------------------------------------'
    Public Sub New(ByVal ipAdrs As IPAddress, ByVal portNo As Integer)
        MyBase.New(ipAdrs, portNo)

        '新しいスレッドの作成。'
        Dim accept As New Threading.ThreadStart(AddressOf acceptLoopThread)
        acceptThraed = New Threading.Thread(accept)
        ' The accept-and-read loop runs on its own thread, so construction returns at once; the
        ' listener only starts when that loop first calls KOMMICSaccept.
        acceptThraed.Start()
    End Sub

    Private Sub acceptLoopThread()
        Try
            Do While (acceptThraedFlag = True)
                If (connectionFlag = False) Then
                    KOMMICSaccept()
                End If

                Try
                    ' A False header result means the peer closed the stream, so the connection is
                    ' closed and the next pass accepts a new client.
                    If (getHeadder(socketClient)) Then
                        getDataSection(socketClient)
                    Else

                        KOMMICSclose()
                    End If
                Catch ex As Exception
                    ' An exception with no live connection is rethrown to the outer handler, which
                    ' ends the thread. This happens, for example, after ConnectClose has stopped
                    ' the listener, or when accepting failed and socketClient cannot be read. With
                    ' a live connection the error only drops that client.
                    If Not connectionFlag Then Throw
                    KOMMICSclose()
                End Try

            Loop

            If (connectionFlag = True) Then
                KOMMICSclose()
            End If

        Catch ex As Exception
        End Try

    End Sub

    '----------------------------------------------------------------------------'
    '* 関数名:KOMMICSaccept'
    '関　数:KOMMICSaccept'
    '機　能:TcpListener.Accept()のメソッドとスレッド処理をする。'
    '・引　数:なし'
    '・戻り値:なし'
    '----------------------------------------------------------------------------'
    Private Sub KOMMICSaccept()
        Try

            ' Start is called again on each accept because KOMMICSclose stops the listener after
            ' every disconnect.
            Me.Start()

            Dim KOMMICSthread As Threading.Thread = _
               New Threading.Thread( _
                   New Threading.ThreadStart( _
                       AddressOf Me.KOMMICSthread))

            KOMMICSthread.Start()

            ' Join makes this call block until AcceptSocket returns or fails, so the loop does not
            ' read before a client has been set.
            KOMMICSthread.Join()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub KOMMICSthread()

        Try
            Dim workClient As TcpClient = Nothing
            ' AcceptSocket blocks until a client connects. If the listener is stopped meanwhile it
            ' throws, the exception is swallowed and connectionFlag stays False.
            Dim workSocket As Socket = Me.AcceptSocket()
            workClient = New TcpClient()
            workClient.Client = workSocket

            Me.socketClient = workClient
            ' connectionFlag is raised only after socketClient is assigned, so the loop sees the
            ' new client when it reads.
            connectionFlag = True

        Catch ex As Exception
        End Try
    End Sub


    Private Function read(ByVal client As TcpClient) As String
        Dim nStream As NetworkStream = client.GetStream()

        Dim rNum As Integer = 0
        Dim bytes(256) As Byte
        Dim strWork As String = Nothing

        rNum = nStream.Read(bytes, 0, bytes.Length)

        ' Nothing signals that the peer closed the stream.
        If rNum = 0 Then
            Return Nothing
        End If

        ' bytes(256) holds 257 bytes and BitConverter converts the whole buffer, so the text is
        ' cut to rNum*2 hex characters; 3 bytes read keep 6 characters.
        strWork = BitConverter.ToString(bytes).Replace("-", String.Empty).Remove(rNum * 2)
        Return strWork
    End Function

    '****************************************************'
    'KOMMICSプロトコル解析'
    'KOMMICSプロトコル解析メソッド '
    '文字列変換処理'
    '****************************************************'
    Private Sub Convert(ByVal convertText As String)
        Dim commandDatas(4) As Object

        '  変換対象初期位置'
        Dim commandDataSize As Integer = 8

        ' Text is appended, so a frame split across several reads is parsed once enough of it has
        ' arrived; until then nothing is removed.
        receiveText += convertText

        'convertText変換用変数'
        If (Me.receiveText.Length >= commandDataSize) Then ' 8 commandHData'
            ' The header takes the first 8 hex characters (4 bytes). They hold the command type
            ' byte, the source ID byte shown as a character, and the data size, which GetInteger
            ' reads from hex offset 4.
            commandDatas(0) = Me.receiveText.Substring(0, 2) 'コマンドタイプ'
            commandDatas(1) = ChrW(CType("&H" + Me.receiveText.Substring(2, 2), Single)) 'データ送信元ID'
            commandDatas(2) = position.GetInteger(Me.receiveText, 4) 'データサイズ'

            ' A whole frame is 8 + size*2 + 2 hex characters: the header, size data bytes and one
            ' trailing byte. For size 3 that is 16 characters, with the trailing byte at hex
            ' offset (3+4)*2 = 14.
            If (Me.receiveText.Length >= commandDataSize + commandDatas(2) * 2 + 2) Then '終了'
                commandDatas(3) = CType("&H" + Me.receiveText.Substring((commandDatas(2) + 4) * 2, 2), Single)

                ' Only a frame that starts with STX and ends with ETB is cut off into
                ' receiveSubtext; otherwise receiveText keeps everything and positionFlag stays
                ' False.
                If ((commandDatas(0) = mc_STX And commandDatas(3) = mc_ETB)) Then

                    Me.receiveSubtext = Me.receiveText.Substring(0, commandDataSize + commandDatas(2) * 2 + 2)
                    Me.positionFlag = True

                    If (Me.receiveText.Length >= commandDataSize + commandDatas(2) * 2 + 2) Then '終了'
                        Me.receiveText = Me.receiveText.Substring(commandDataSize + commandDatas(2) * 2 + 2)
                    End If

                End If

            End If

        End If

        ' Frames are passed on only when the source ID is "A". Following frames are cut from
        ' receiveText using the first frame's size and source ID, without re-reading their
        ' headers, until less than one frame of that length remains.
        Do While (Me.positionFlag = True)
            If (commandDatas(1) = "A") Then
                position.KOMMICSrecieve(Me.receiveSubtext)
            End If

            Me.receiveSubtext = ""

            If (Me.receiveText.Length >= commandDataSize + commandDatas(2) * 2 + 2) Then '終了'
                Me.receiveSubtext = Me.receiveText.Substring(0, commandDataSize + commandDatas(2) * 2 + 2)
                Me.receiveText = Me.receiveText.Substring(commandDataSize + commandDatas(2) * 2 + 2)

            Else
                Me.positionFlag = False

            End If

        Loop

    End Sub

    '----------------------------------------------------------------------------'
    '* 関数名:KOMMICSclose'
    '関　数:KOMMICSclose'
    '機　能:KOMMICSconnectionクライアントソケットとHostのソケットを閉じる。'
    '・引　数:なし'
    '・戻り値:なし'
    '----------------------------------------------------------------------------'
    Private Sub KOMMICSclose()
        ' connectionFlag is cleared first, so the accept loop reconnects on its next pass even if
        ' closing throws.
        connectionFlag = False
        Try
            Me.socketClient.Close()
            Me.Stop()
        Catch ex As Exception

        End Try
    End Sub

    '----------------------------------------------------------------------------'
    '* 関数名:ConnectClose'
    '関　数:ConnectClose'
    '機　能:ソケットを閉じる。'
    '・引　数:なし'
    '・戻り値:なし'
    '----------------------------------------------------------------------------'
    Public Sub ConnectClose()
        ' Clearing the flag ends the accept loop after its current pass. Closing the client and
        ' stopping the listener make a blocked read or accept fail, which lets the loop reach its
        ' condition check and stop.
        acceptThraedFlag = False
        Try
            If (connectionFlag = True) Then
                Me.socketClient.Close()
            End If
            Me.Stop()
        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------'
    '* 関数名:getHeadder'
    '関　数:getHeadder'
    '機　能:コマンドタイプ、データサイズを取得する。'
    '・引　数:client'
    '・戻り値:Boolean型'
    '----------------------------------------------------------------------------'
    Private Function getHeadder(ByVal client As TcpClient) As Boolean

        Try
            Dim nStream As NetworkStream = client.GetStream()

            Dim rNum As Integer = 0
            ' bytes(3) is a 4-byte buffer; the loop keeps reading until all 4 header bytes arrive,
            ' since one Read may return fewer.
            Dim bytes(3) As Byte
            Dim strWork As String = Nothing
            Dim rTotal As Integer = 0

            Do
                rNum = nStream.Read(bytes, rTotal, bytes.Length - rTotal)
                rTotal += rNum
            Loop While rNum > 0 AndAlso rTotal < bytes.Length

            ' rNum is 0 only when the stream ended before 4 bytes arrived, which reports a closed
            ' connection.
            If rNum = 0 Then
                Return False
            End If

            strWork = BitConverter.ToString(bytes)
            strWork = strWork.Replace("-", String.Empty)

            ' Header byte 1 (hex characters 2-3) becomes the command type as a character, for
            ' example hex 41 gives "A"; byte 0 is not examined here.
            commandType = ChrW(CType("&H" + strWork.Substring(2, 2), Single))

            Dim dataintrl As Integer = Integer.MinValue
            dataintrl = position.GetInteger(strWork, 4)
            dataSize = CStr(dataintrl)

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '----------------------------------------------------------------------------'
    '* 関数名:getdataSection'
    '関　数:getdataSection'
    '機　能:データ部を読み込む。'
    '・引　数:client'
    '・戻り値:Boolean型'
    '----------------------------------------------------------------------------'
    Private Function getDataSection(ByVal client As TcpClient)

        Try
            Dim nStream As NetworkStream = client.GetStream()

            Dim rNum As Integer = 0
            ' bytes(n) declares n+1 bytes, so a header size of 10 reads 11 bytes. Read repeats
            ' until the buffer is full or the stream ends.
            Dim bytes(CInt(dataSize)) As Byte
            Dim strWork As String = Nothing
            Dim rTotal As Integer = 0

            Do
                rNum = nStream.Read(bytes, rTotal, bytes.Length - rTotal)
                rTotal += rNum
            Loop While rNum > 0 AndAlso rTotal < bytes.Length

            ' An ended stream returns False before any parsing. The caller does not use the value,
            ' and the next getHeadder read then reports the closed connection.
            If rNum = 0 Then

                '#2014.4.13 アクティブな通信から切断された時に 
                Return False
            End If

            strWork = BitConverter.ToString(bytes)

            strWork = strWork.Replace("-", String.Empty)

            ' checkSpecialSlide runs before every dispatch, including command types that match no
            ' case.
            Me.position.checkSpecialSlide()

            '種類別に解析する。'
            Select Case (commandType)

                Case "A"
                    position.renewPositionCommandA(strWork)

                Case "B"
                    position.renewPositionCommandB(strWork)

                Case "C"
                    position.renewPositionCommandC(strWork)

            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
