Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Friend Class frmTorch

    ''' <summary>Robot row of robot.csv: mounting face and tool offsets.</summary>
    Private Structure RobotInfo
        Public typenaeme As String  'ロボットタイプ
        Public mntoff As Single     '工具取り付け面オフセット
        Public mntpos As Vector3    '面基準位置
        Public tcppos As Vector3    'ツール座標原点オフセット
        Public tcpang As Vector3    'ツール座標傾き
        Public ext As Single        '突き出し
    End Structure

    ''' <summary>Torch dimensions (mm, angles in radians) that the model is built from.</summary>
    Private Structure TorchShape
        Dim ntip As Single      'チップ突き出し
        Dim ntaper As Boolean   'ノズル先細り
        Dim ntrds As Single     'ノズル先端半径
        Dim ntlen As Single     'ノズル先細り長さ
        Dim nsrds As Single     'ノズル半径
        Dim nslen As Single     'ノズル長さ
        Dim tcurve As Boolean   'トーチ曲がり
        Dim tang As Single      'トーチ角度
        Dim toff As Single      'トーチオフセット
        Dim tlen As Single      'トーチ長さ
        Dim tbent As Single     '曲がり部長さ
        Dim trds As Single      'トーチ半径
        Dim bbox As Boolean     '本体箱形
        Dim blen As Single      '本体長さ
        Dim bwd As Single       '本体幅
        Dim bht As Single       '本体高さ
        Dim clmp As Single      'クランプ幅
        Dim crds As Single      'ケーブル半径
        Dim clen As Single      'ケーブル長さ
        Dim bTch As Boolean     'ケーブル表示
        Dim salng As Boolean    'ブラケット
        Dim spos As Single      'ブラケット位置
        Dim sint As Single      'ブラケット間隔
        Dim slen As Single      'ブラケット長さ

        Public Sub Initialize()
            ntip = 0 : ntaper = False : ntrds = 0 : ntlen = 0 : nsrds = 0 : nslen = 0
            tcurve = False : tang = 0 : toff = 0 : tlen = 0 : tbent = 0 : trds = 0
            bbox = False : blen = 0 : bwd = 0 : bht = 0 : clmp = 0 : crds = 0 : clen = 0
            bTch = False : salng = False : spos = 0 : sint = 0 : slen = 0
        End Sub
    End Structure

    ''' <summary>A displayed part of the torch model.</summary>
    Private Structure TorchElm
        Dim disp As Boolean
        Dim color As Integer
        Dim dxmesh As Direct3D.Mesh
        Dim dmatrix As Matrix
    End Structure

    ''' <summary>A collision segment of the torch model (from st to en, placed by dmatrix).</summary>
    Private Structure ColElm
        Dim check As Boolean
        Dim st As Vector3
        Dim en As Vector3
        Dim dmatrix As Matrix
    End Structure
End Class
