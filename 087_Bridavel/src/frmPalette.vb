''' <summary>
''' Shows a reusable popup grid of 48 color swatches and writes the user's choice into a cell of
''' frmMake's grid. The caller sets g_nColumnIndex and g_nRowIndex to the target cell before the
''' user picks. Clicking a swatch turns its BackColor back into an integer color code, keeps it as a
''' decimal string readable through GetColor, and writes frmMake.Instance.getColorHex of that code
''' into the target cell. The cmdNoSel button writes the str1365 resource text to both places
''' instead. RGBtoABGR swaps the low and high bytes of each code when a swatch is filled, and
''' ABGRtoBGR swaps them back when one is picked.
''' </summary>
Friend Class frmPalette
    Inherits System.Windows.Forms.Form

    '/*************************************************************************************************/
    '/*                                                                                               */
    '/*  フォームのクラスプロパティ                                                                   */
    '/*                                                                                               */
    '/*************************************************************************************************/
    '--- フォーム・プロパティー ---

    '--- インスタンス ---
    Private Shared _instance As frmPalette
    '--- クラス変数 --- 
    Private m_strColor As String
    ''' <summary>
    ''' Column and row of the cell in frmMake.Instance.dg that receives the choice; both click
    ''' handlers write there, so they must be set before the user clicks.
    ''' </summary>
    Public g_nColumnIndex As Integer
    Public g_nRowIndex As Integer

    '/*************************************************************************************************/
    '/*                                                                                               */
    '/*  インスタンス操作                                                                             */
    '/*                                                                                               */
    '/*************************************************************************************************/
    Public Shared ReadOnly Property Instance() As frmPalette
        Get
            ' Builds a new form when none exists or the last one was disposed, which happens when
            ' Close is called on a modeless form. A fresh instance runs Load again and rebuilds
            ' the palette.
            If (_instance Is Nothing OrElse _instance.IsDisposed) Then _instance = New frmPalette
            Return _instance
        End Get
    End Property

    '/*************************************************************************************************/
    '/*                                                                                               */
    '/*  クラスのパブリック関数                                                                       */
    '/*                                                                                               */
    '/*************************************************************************************************/
    Public ReadOnly Property GetColor() As String
        Get
            ' Empty from Load until a choice is made. It then holds either a decimal integer code
            ' from a swatch or the cmdNoSel text.
            GetColor = m_strColor
        End Get
    End Property

    '/*************************************************************************************************/
    '/*                                                                                               */
    '/*  フォームのイベント処理                                                                       */
    '/*                                                                                               */
    '/*************************************************************************************************/
    '-------------------------------------------------------------------------
    '  名称: cmdNoSel_Click
    '//概要: 「指定しない」ボタンクリック・処理
    '  引数: eventSender     呼び出し元オブジェクト
    '        eventArgs       呼び出し元イベントオブジェクト
    ' 戻値: なし
    '///備考: 
    '-------------------------------------------------------------------------
    Private Sub cmdNoSel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdNoSel.Click
        ' The button text is the str1365 resource set in Load, so GetColor and the target cell
        ' both get that same label rather than a number.
        m_strColor = cmdNoSel.Text
        frmMake.Instance.dg.Item(g_nColumnIndex, g_nRowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1365)
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------
    '  名称: dg_CellClick
    '//概要: dg_CellClick() イベントハンドラ
    '  引数: sender          呼び出し元オブジェクト
    '        e               呼び出し元イベントオブジェクト
    ' 戻値: なし
    '///備考: 
    '-------------------------------------------------------------------------
    Private Sub dg_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellClick
        Dim wkStr As Integer
        ' ABGRtoBGR undoes the RGBtoABGR applied in Load, so this is the same integer code that
        ' Load gave for the clicked cell.
        wkStr = Me.ABGRtoBGR(dg.Item(e.ColumnIndex, e.RowIndex).Style.BackColor)
        m_strColor = wkStr.ToString
        ' CLng parses the decimal string back to a number for getColorHex. The formatted result
        ' goes into the caller's target cell.
        frmMake.Instance.dg.Item(g_nColumnIndex, g_nRowIndex).Value = frmMake.Instance.getColorHex(CLng(m_strColor))
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------
    '  名称: Form_Deactivate()
    '//概要: クライアント領域のOFF時処理
    '  引数: eventSender
    '        eventArgs 
    ' 戻値: なし
    '///備考: 
    '-------------------------------------------------------------------------
    Private Sub frmPalette_Deactivate(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        '// クライアント領域のOFF時処理
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------
    '  名称: frmPalette_KeyDown()
    '//概要: クライアント領域キー押下処理
    '  引数: sender
    '        e 
    ' 戻値: なし
    '///備考:  
    '-------------------------------------------------------------------------
    Private Sub frmPalette_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = CShort(e.KeyCode)
        Dim Shift As Short = CShort(e.KeyData \ &H10000)

        If (KeyCode = System.Windows.Forms.Keys.Escape) Then
            ' Load turns on KeyPreview, so Escape reaches this handler even while the grid has
            ' focus. It closes the form without touching m_strColor or the target cell.
            Me.Close()
        End If
    End Sub

    '-------------------------------------------------------------------------
    '  名称: Form_Load()
    '//概要: フォームの起動処理
    '  引数: eventSender
    '        eventArgs 
    ' 戻値: なし
    '///備考: 
    '-------------------------------------------------------------------------
    Private Sub frmPalette_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        m_strColor = ""
        Me.KeyPreview = True
        cmdNoSel.Text = My.Resources.ResourceManager.GetString("str" & 1365)

        ' The loop bound is read once, so removing index 0 that many times empties the collection.
        ' Rows go before columns.
        For i = 0 To dg.Rows.Count - 1
            dg.Rows.RemoveAt(0)
        Next
        For i = 0 To dg.Columns.Count - 1
            dg.Columns.RemoveAt(0)
        Next

        ' Builds an 8 by 6 grid of fixed 17-pixel cells. dg.Item takes the column index first, so
        ' each block of six lines below fills one column from row 0 to row 5.
        For i = 0 To 7
            dg.Columns.Add("1", "")
            dg.Columns.Item(i).Width = 17
            dg.Columns.Item(i).Resizable = DataGridViewTriState.[False]
        Next
        For i = 0 To 5
            ' Rows are added after the columns exist; the array gives only the first cell a value.
            dg.Rows.Add(New Object() {""})
            dg.Rows.Item(i).Height = 17
            dg.Rows.Item(i).Resizable = DataGridViewTriState.[False]
        Next

        ' Works with dg_CellPainting so a selected swatch still shows its own color instead of the
        ' selection highlight.
        dg.DefaultCellStyle.SelectionBackColor = Color.Transparent
        ' Deselects the current cell so no swatch starts out highlighted.
        dg.CurrentCell.Selected = False

        ' Each swatch's integer code passes through RGBtoABGR, and the resulting Color is what
        ' dg_CellClick later reads back.
        dg.Item(0, 0).Style.BackColor = Me.RGBtoABGR(16777215)
        dg.Item(0, 1).Style.BackColor = Me.RGBtoABGR(15198183)
        dg.Item(0, 2).Style.BackColor = Me.RGBtoABGR(13027014)
        dg.Item(0, 3).Style.BackColor = Me.RGBtoABGR(8684676)
        dg.Item(0, 4).Style.BackColor = Me.RGBtoABGR(4342338)
        dg.Item(0, 5).Style.BackColor = Me.RGBtoABGR(1)

        dg.Item(1, 0).Style.BackColor = Me.RGBtoABGR(13027071)
        dg.Item(1, 1).Style.BackColor = Me.RGBtoABGR(8684799)
        dg.Item(1, 2).Style.BackColor = Me.RGBtoABGR(255)
        dg.Item(1, 3).Style.BackColor = Me.RGBtoABGR(198)
        dg.Item(1, 4).Style.BackColor = Me.RGBtoABGR(132)
        dg.Item(1, 5).Style.BackColor = Me.RGBtoABGR(66)

        dg.Item(2, 0).Style.BackColor = Me.RGBtoABGR(13035519)
        dg.Item(2, 1).Style.BackColor = Me.RGBtoABGR(8701695)
        dg.Item(2, 2).Style.BackColor = Me.RGBtoABGR(34047)
        dg.Item(2, 3).Style.BackColor = Me.RGBtoABGR(17094)
        dg.Item(2, 4).Style.BackColor = Me.RGBtoABGR(17028)
        dg.Item(2, 5).Style.BackColor = Me.RGBtoABGR(4342404)

        dg.Item(3, 0).Style.BackColor = Me.RGBtoABGR(13041663)
        dg.Item(3, 1).Style.BackColor = Me.RGBtoABGR(8716287)
        dg.Item(3, 2).Style.BackColor = Me.RGBtoABGR(65535)
        dg.Item(3, 3).Style.BackColor = Me.RGBtoABGR(50886)
        dg.Item(3, 4).Style.BackColor = Me.RGBtoABGR(33924)
        dg.Item(3, 5).Style.BackColor = Me.RGBtoABGR(16962)

        dg.Item(4, 0).Style.BackColor = Me.RGBtoABGR(13041606)
        dg.Item(4, 1).Style.BackColor = Me.RGBtoABGR(8716164)
        dg.Item(4, 2).Style.BackColor = Me.RGBtoABGR(65280)
        dg.Item(4, 3).Style.BackColor = Me.RGBtoABGR(50688)
        dg.Item(4, 4).Style.BackColor = Me.RGBtoABGR(33792)
        dg.Item(4, 5).Style.BackColor = Me.RGBtoABGR(16896)

        dg.Item(5, 0).Style.BackColor = Me.RGBtoABGR(16777158)
        dg.Item(5, 1).Style.BackColor = Me.RGBtoABGR(16777092)
        dg.Item(5, 2).Style.BackColor = Me.RGBtoABGR(16776960)
        dg.Item(5, 3).Style.BackColor = Me.RGBtoABGR(13026816)
        dg.Item(5, 4).Style.BackColor = Me.RGBtoABGR(8684544)
        dg.Item(5, 5).Style.BackColor = Me.RGBtoABGR(4342272)

        dg.Item(6, 0).Style.BackColor = Me.RGBtoABGR(16762566)
        dg.Item(6, 1).Style.BackColor = Me.RGBtoABGR(16745604)
        dg.Item(6, 2).Style.BackColor = Me.RGBtoABGR(16711680)
        dg.Item(6, 3).Style.BackColor = Me.RGBtoABGR(12976128)
        dg.Item(6, 4).Style.BackColor = Me.RGBtoABGR(8650752)
        dg.Item(6, 5).Style.BackColor = Me.RGBtoABGR(4325376)

        dg.Item(7, 0).Style.BackColor = Me.RGBtoABGR(16762623)
        dg.Item(7, 1).Style.BackColor = Me.RGBtoABGR(16745727)
        dg.Item(7, 2).Style.BackColor = Me.RGBtoABGR(16711935)
        dg.Item(7, 3).Style.BackColor = Me.RGBtoABGR(12976326)
        dg.Item(7, 4).Style.BackColor = Me.RGBtoABGR(8650884)
        dg.Item(7, 5).Style.BackColor = Me.RGBtoABGR(4325442)

    End Sub

    '-------------------------------------------------------------------------
    '  名称: dg_CellPainting
    '//概要: dg_CellPainting() イベントハンドラ
    '  引数: sender          呼び出し元オブジェクト
    '        e               呼び出し元イベントオブジェクト
    ' 戻値: なし
    '///備考: DataGridViewの選択カラーを無効にする
    '-------------------------------------------------------------------------
    Private Sub dg_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dg.CellPainting
        ' Header cells have an index of -1 and keep the grid's default painting.
        If (e.ColumnIndex >= 0 And e.RowIndex >= 0) Then
            '★選択カラーを外す
            Dim myPaintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.SelectionBackground
            ' Paints every requested part except the selection background. Setting Handled stops
            ' the grid from painting the cell again with its selection color.
            e.Paint(e.ClipBounds, myPaintParts)
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------
    '  名称: RGBtoABGR
    '//概要: RGB変換
    '  引数: nColor      変換色
    ' 戻値: 変換後の色コード
    '///備考: .NET の色はα(透明度)RGB(アルファ赤緑青)で表示されるが、
    '        実際の色はBGR(青緑赤)の順で抽出されるため入れ替えが必要
    '-------------------------------------------------------------------------
    Public Function RGBtoABGR(ByVal nColor As Integer) As Color
        '"&HFF"=>Byte...Alpha
        Dim wkAlphaMask As Long = &HFF000000

        ' Example with nColor = &H123456: the high byte &H12 moves down to the low byte, &H3400
        ' stays in place in the next line, and &H56 moves up to &H560000.
        Dim wkRColor As Long = (nColor And &HFF0000) >> 16

        Dim wkGColor As Long = (nColor And &HFF00L)

        Dim wkBColor As Long = (nColor And &HFFL) << 16

        ' The mask literal is the Integer -16777216, which sign-extends to Long. The combined
        ' value therefore stays in Integer range when stored back into nColor. For the example
        ' this gives &HFF563412.
        nColor = wkAlphaMask Or wkRColor Or wkGColor Or wkBColor

        ' FromArgb reads the top byte as alpha and the rest as red, green, blue. The example
        ' becomes an opaque Color with R=&H56, G=&H34, B=&H12.
        RGBtoABGR = Color.FromArgb(nColor)
    End Function

    '-------------------------------------------------------------------------
    '  名称: ABGRtoBGR
    '//概要: ABGR変換
    '  引数: col       変換色
    ' 戻値: 色コード
    '///備考: 整数型の色コードに戻す
    '-------------------------------------------------------------------------
    Public Function ABGRtoBGR(ByVal col As System.Drawing.Color) As Integer
        '"&HFF"=>Byte...Alpha
        Dim wkARGB As Long = col.A
        ' Alpha is read above but left out of the result, so every swatch, being opaque, maps back
        ' to a code of 24 bits or fewer.
        Dim wkRColor As Long = col.R
        Dim wkGColor As Long = col.G
        Dim wkBColor As Long = col.B

        ' Multiplying shifts green into the second byte and blue into the third, while red stays
        ' in the low byte.
        wkGColor = wkGColor * &H100
        wkBColor = wkBColor * &H10000

        Dim hDestDc As Integer

        ' For the Color with R=&H56, G=&H34, B=&H12 this gives &H56 Or &H3400 Or &H120000 =
        ' &H123456, which is the code RGBtoABGR started from.
        hDestDc = wkRColor Or wkGColor Or wkBColor

        ABGRtoBGR = hDestDc
    End Function
End Class
