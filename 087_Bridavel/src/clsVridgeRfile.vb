' Reads an XML file of weld lines into the shared clsVridgeRdata instance, as one flat list of
' weld records and one flat list of point records. VridgeRfile loads the document and resets the
' shared data. It then walks the Root/Define/WeldLine elements, calling SetWeldList for the weld
' and SetPointList for each of its Point children. Each weld record finds its points by a start
' index and a count into the point list, so welds and their points must be appended in the same
' order. Any load, structure or parse failure shows the same resource message and returns False.
Imports System.Xml
Public Class clsVridgeRfile
    ''' <summary>
    ''' Shared data instance, taken from clsVridgeRdata.Instance at the start of VridgeRfile and
    ''' used by both private helpers.
    ''' </summary>
    Private m_clsVridge As clsVridgeRdata

    Public Sub New()
        MyBase.New()

    End Sub

    ''' -------------------------------------------------------------------------------
    '''   機能:VRidge生成Xmlファイルを取込む
    ''' 引数:xmlFile      :Xmlファイル名
    ''' 戻値:True:取込成功,False:取込失敗
    ''' -------------------------------------------------------------------------------
    Public Function VridgeRfile(ByVal xmlFile As String) As Boolean

        Dim xmlDoc As New XmlDocument								'XML文書へのアクセス定義
        Dim xmlRootElt As XmlElement								'XML Root要素定義
        Dim xmlWeldElt As XmlElement								'XML WELD要素定義
        Dim xmlPointElt As XmlElement								'XML POINT要素定義
        Dim xmlWeldList As XmlNodeList								'XML WELD要素リスト定義
        Dim xmlPointList As XmlNodeList								'XML POINT要素リスト定義
        Dim errMsg As String										'エラーメッセージ
        Dim loopCnt As Integer

        ' init runs before anything is appended, and SetWeldList later reads GetWeldCnt from this
        ' same instance to place each weld's first point.
        m_clsVridge = clsVridgeRdata.Instance
        m_clsVridge.init()

        '--- XMLファイルをオープンする
        Try
            ' Load throws when the file is missing or is not well-formed XML; the user sees a
            ' message and nothing beyond the reset is stored.
            xmlDoc.Load(xmlFile)
        Catch ex As Exception
            errMsg = My.Resources.CA_VridgeRfile_01
            MessageBox.Show(errMsg, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try

        '--- WELD要素取得する
        xmlWeldList = xmlDoc.SelectNodes("Root/Define/WeldLine")
        ' An empty match means the file lacks the Root/Define/WeldLine path, which is treated the
        ' same as an unreadable file.
        If xmlWeldList.Count < 1 Then
            errMsg = My.Resources.CA_VridgeRfile_01
            MessageBox.Show(errMsg, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return False
        End If

        '--- WELD要素数分を取り込む
        Try
            For Each xmlWeldElt In xmlWeldList
                loopCnt = 0
                Do
                    ' The weld record is appended before its point count is checked, so when the
                    ' check below fails that record is already stored.
                    Call SetWeldList(xmlWeldElt)            'WeldList設定

                    '--- POINT要素取得
                    xmlPointList = xmlWeldElt.SelectNodes("Point")
                    ' A weld line needs at least two Point children; with fewer, the load stops
                    ' and returns False.
                    If xmlPointList.Count < 2 Then
                        errMsg = My.Resources.CA_VridgeRfile_01
                        MessageBox.Show(errMsg, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        Return False
                    End If

                    For Each xmlPointElt In xmlPointList
                        Call SetPointList(xmlPointElt)      'PointList設定
                    Next
                    loopCnt += 1
                Loop Until loopCnt > 1
            Next
        Catch ex As Exception
            errMsg = My.Resources.CA_VridgeRfile_01
            MessageBox.Show(errMsg, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function

    ''' -------------------------------------------------------------------------------
    '''   機能:Vridge生成Xmlファイルを取り込み(Weld書込)
    ''' 引数:WeldElt      :Weld要素
    ''' 戻値:
    ''' -------------------------------------------------------------------------------
    Private Sub SetWeldList(ByVal WeldElt As XmlElement)
        Dim st_weld As New clsVridgeRdata.ST_WELD
        Dim stWeldData As New clsVridgeRdata.ST_WELD
        Dim wkInt As Integer
        Dim wkText As String
        Dim wkStatus As Boolean

        ' GetAttribute returns an empty string for a missing attribute, so absent text fields are
        ' stored as empty rather than failing.
        st_weld.id = WeldElt.GetAttribute(g_ITbl.mc_WELD_ID_LB)
        st_weld.type = WeldElt.GetAttribute(g_ITbl.mc_WELD_MK_LB)
        st_weld.leg_1 = WeldElt.GetAttribute(g_ITbl.mc_WELD_MK1_LB)
        st_weld.leg_2 = WeldElt.GetAttribute(g_ITbl.mc_WELD_MK2_LB)
        st_weld.gap = WeldElt.GetAttribute(g_ITbl.mc_WELD_RG_LB)
        st_weld.angle = WeldElt.GetAttribute(g_ITbl.mc_WELD_GA_LB)
        wkText = WeldElt.GetAttribute(g_ITbl.mc_WELD_WEIGHT)
        ' Weight is the only attribute validated here; text that Double.TryParse rejects,
        ' including an empty string, aborts the whole load through the caller's Catch.
        wkStatus = Double.TryParse(wkText, st_weld.weight)
        If wkStatus = False Then
            Throw New Exception("WELD_WEIGHT異常")
        End If

        ' The extension array is sized to the name list in m_VridgeRAtt and filled by the same
        ' index, which clsVridgeRxml relies on when writing these values back.
        ReDim st_weld.etcAtt(m_clsVridge.m_VridgeRAtt.Length - 1)
        For wkInt = 0 To m_clsVridge.m_VridgeRAtt.Length - 1
            st_weld.etcAtt(wkInt) = WeldElt.GetAttribute(m_clsVridge.m_VridgeRAtt(wkInt))      '拡張nodeを設定
        Next

        Dim xmlPointList = WeldElt.SelectNodes("Point")
        ' Points are stored back to back, so this weld's first point follows the previous weld's
        ' points: if the previous weld starts at 0 with 3 points, this one starts at 3.
        If m_clsVridge.GetWeldCnt = 0 Then
            st_weld.s_point = 0
        Else
            Call m_clsVridge.GetWeldList(m_clsVridge.GetWeldCnt - 1, stWeldData)
            st_weld.s_point = stWeldData.s_point + stWeldData.pointCnt
        End If
        st_weld.pointCnt = xmlPointList.Count
        ' Loaded welds are marked with Result True, which makes clsVridgeRxml.LabelOut build the
        ' label without the NG prefix.
        st_weld.Result = True           'Result:True


        'WeldList設定
        Call m_clsVridge.AddWeldList(st_weld)
    End Sub

    ''' -------------------------------------------------------------------------------
    '''   機能:Vridge生成Xmlファイルを取り込み(PointList書込)
    ''' 引数:PointElt     :XML POINT要素定義
    ''' 戻値:
    ''' -------------------------------------------------------------------------------
    Private Sub SetPointList(ByVal PointElt As XmlElement)
        Dim st_point As New clsVridgeRdata.ST_POINT
        Dim wkText As String
        Dim strList() As String

        st_point.name = PointElt.GetAttribute("Name")
        st_point.start = PointElt.GetAttribute("Start")
        st_point.Tool_x = PointElt.GetAttribute("X")
        st_point.Tool_y = PointElt.GetAttribute("Y")
        st_point.Tool_z = PointElt.GetAttribute("Z")
        wkText = PointElt.GetAttribute("RotX")
        ' Each rotation attribute must be a comma-separated triple such as "1,0,0"; fewer than
        ' three parts throws an index error, and extra parts are ignored.
        strList = Split(wkText, ",")
        ' CType converts each part to Single and throws on text it cannot convert, which ends the
        ' load with False.
        st_point.VecX.X = CType(strList(0), Single)
        st_point.VecX.Y = CType(strList(1), Single)
        st_point.VecX.Z = CType(strList(2), Single)
        wkText = PointElt.GetAttribute("RotY")
        strList = Split(wkText, ",")
        st_point.VecY.X = CType(strList(0), Single)
        st_point.VecY.Y = CType(strList(1), Single)
        st_point.VecY.Z = CType(strList(2), Single)
        wkText = PointElt.GetAttribute("RotZ")
        strList = Split(wkText, ",")
        st_point.VecZ.X = CType(strList(0), Single)
        st_point.VecZ.Y = CType(strList(1), Single)
        st_point.VecZ.Z = CType(strList(2), Single)

        'PointList設定
        Call m_clsVridge.AddPointList(st_point)
    End Sub

End Class
