Imports System.ComponentModel
Imports System.Threading

''' <summary>
''' The form closes itself once the worker thread ends, so GetResult is final after the form has
''' closed.
''' </summary>
Public Class frmVridgeRCmp

    ''' <summary> Frame No. </summary>
    Private m_FrameNo As Integer
    ''' <summary> ロボット位置 </summary>
    Private m_Pos() As Integer = {-1, -1}
    ''' <summary> Vridge Job No.</summary>
    Private m_JobNo As Integer
    ''' <summary> ジョブファイル名 </summary>
    Private m_jobFile As String
    ''' <summary> 変換結果</summary>
    Private m_Result As Boolean
    ''' <summary> 溶接本数</summary>
    Private m_WeldCnt As Integer
    ''' <summary> スレッド </summary>
    Private m_Thread As System.Threading.Thread


#Region "プロパティ"
    ''' <summary> フレームNoセット </summary>
    ''' <value> Integer </value>
    WriteOnly Property SetFrameNo() As Integer
        Set(ByVal Value As Integer)
            m_FrameNo = Value
        End Set
    End Property
    ''' <summary> Vridge Job Noセット</summary>
    ''' <value> Integer </value>
    WriteOnly Property SetJobNo() As Integer
        Set(ByVal Value As Integer)
            m_JobNo = Value
        End Set
    End Property
    ''' <summary> ジョブファイル名セット</summary>
    ''' <value> String </value>
    WriteOnly Property SetJobName() As String
        Set(ByVal Value As String)
            m_jobFile = Value
        End Set
    End Property
    ''' <summary> ポジションスイッチセット </summary>
    WriteOnly Property SetPosit() As Integer()
        Set(value As Integer())
            m_Pos = value
        End Set
    End Property

    ''' <summary> 変換結果 </summary>
    ''' <value> Boolean </value>
    ReadOnly Property GetResult() As Boolean
        Get
            Return (m_Result)
        End Get
    End Property

#End Region

    Private Sub frmVridgeRCmp_Load(sender As Object, e As EventArgs) Handles Me.Load

        Label1.Text = "0"
        ProgressBar1.Value = 0
        ' 溶接本数取得
        m_WeldCnt = clsVridgeRdata.Instance.GetWeldCnt

        ' スレッド作成
        m_Thread = New System.Threading.Thread(AddressOf ThredCmp)
        ' スレッド開始
        m_Thread.Start()

        ' Enabled only after the thread has started, so Tick never sees m_Thread as Nothing.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and reads the fields set through the Set properties, so those must
    ''' be assigned before Load.
    ''' </summary>
    Private Sub ThredCmp()
        ' VridgeR PartList Csvファイル作成
        Dim Cmp As New clsVridgeRcmp
        Cmp.VridgeRCmp(m_FrameNo, m_Pos)
        ' VridgeRジョブファイル(XML)作成
        Dim Crt As New clsVridgeRxml
        m_Result = Crt.CrtVridgeXml(m_jobFile, m_JobNo)

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim parcent As Integer = 0
        Dim Cnv As Integer = clsVridgeRdata.Instance.GetCnvCnt
        Dim out As Integer = clsVridgeRdata.Instance.GetOutCnt

        If m_Thread.IsAlive Then
            ' Averages the two counts over the weld count: 40 and 20 with 60 welds gives 30 / 60 *
            ' 100 = 50.
            parcent = If(m_WeldCnt > 0, CInt(((Cnv + out) / 2) / m_WeldCnt * 100), 0)
            Label1.Text = parcent.ToString()
            ProgressBar1.Value = parcent
        Else
            Me.Close()
        End If
    End Sub
End Class
