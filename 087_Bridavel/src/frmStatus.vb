' Shows a small status window beside the view form, with six lamp images and a 2-D sketch of three
' axis vectors. Callers write new values into row 1 of the two-row arrays through SetXYZAxis and
' SetLamp. Timers compare row 1 with row 0, which holds what is currently shown, and only then
' swap lamp images or invalidate the form. Row 1 is copied into row 0 by the lamp tick or by
' Paint. While this window is active, a focus timer keeps handing activation back to the view
' form, and g_DispCtrl.m_Status is set while it paints and cleared when it closes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.DirectX
Partial Friend Class frmStatus
	Inherits System.Windows.Forms.Form

	Private Shared _instance As frmStatus
	Public Shared ReadOnly Property Instance() As frmStatus
		Get
			' A disposed instance is replaced, so the window can be reopened after being closed.
			If _instance Is Nothing OrElse _instance.IsDisposed Then
				_instance = New frmStatus
			End If
			Return _instance
		End Get
	End Property

	Private Const mc_TopOffset As Short = 400

	''' <summary>
	''' Arguments are in twips. The right edge lines up with l + w, and the top sits 400 twips below
	''' t; for example, l=1000, w=6000 and a form 1500 twips wide give left 5500.
	''' </summary>
	Public Sub SetLocation(ByRef l As Integer, ByRef w As Integer, ByRef t As Integer, ByRef h As Integer)

		Dim left_ As Integer = l + w - VB6.PixelsToTwipsX(Me.Width)
		Dim top_ As Integer = t + mc_TopOffset

		' The form is moved only when its position actually differs.
		If VB6.PixelsToTwipsX(Me.Left) <> left_ Or VB6.PixelsToTwipsY(Me.Top) <> top_ Then
			Me.Left = VB6.TwipsToPixelsX(left_)
			Me.Top = VB6.TwipsToPixelsY(top_)
		End If

	End Sub

	'NCからの制御状態変数（AXISｾｯﾄ）
	Private m_Axis(1, 2) As Vector3
	''' <summary>
	''' Row 0 is the state on screen and row 1 the latest requested state; m_Axis uses the same
	''' layout.
	''' </summary>
	Private m_LampOn(1, 5) As Boolean

	''' <summary>
	''' v needs at least three elements. Only row 1 changes here, and the redraw waits for the next
	''' timAxis tick.
	''' </summary>
	Public Sub SetXYZAxis(ByRef v() As Vector3)
		For i As Short = 0 To 2
			m_Axis(1, i) = v(i)
		Next
	End Sub

	Public Sub SetLamp(ByRef srch As Boolean, ByRef arc As Boolean, ByRef cld As Boolean, _
						ByRef mov As Boolean, ByRef tdm As Boolean, ByRef sngl As Boolean)

		m_LampOn(1, 0) = srch
		m_LampOn(1, 1) = arc
		m_LampOn(1, 2) = cld
		m_LampOn(1, 3) = mov
		m_LampOn(1, 4) = tdm
		m_LampOn(1, 5) = sngl

	End Sub

	'本ウィンドウがアクティベートになった場合
	Private Sub frmStatus_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		' Starts retrying every 100 ms to give focus back to the view form.
		timFocus.Interval = 100
		timFocus.Enabled = True

	End Sub

	'本ウィンドウがデアクティベートになった場合
	Private Sub frmStatus_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

		timFocus.Enabled = False

	End Sub

	Private Sub frmStatus_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim i As Short

        Me.Text = My.Resources.str6600
        'ﾗﾍﾞﾙ
		For i = 0 To 5
            Me.lblStatus(i).Text = My.Resources.ResourceManager.GetString("str" & CStr(6601 + i))
        Next
        'ﾗﾝﾌﾟ
        For i = 0 To 5
            Me.imgStatus.Item(i).Image = imlStatus.Images.Item(0)
        Next

		' Row 0 starts as zero vectors and unlit lamps, matching the off images, so the first
		' ticks redraw only what differs.
		For i = 0 To 2
			m_Axis(0, i) = New Vector3(0, 0, 0)
		Next i

		For i = 0 To 5
			m_LampOn(0, i) = False
		Next i

        timLamp.Enabled = True
        timAxis.Enabled = True
        Call setFront()

    End Sub

    Private Sub setFront()
        ' Uses the same right-aligned placement as SetLocation, computed in twips from frmView and
        ' converted back to pixels.
        SetWindowPos(Me.Handle.ToInt32(), 0, _
        CInt((VB6.PixelsToTwipsX(frmView.Instance.Left) + VB6.PixelsToTwipsX(frmView.Instance.Width) - VB6.PixelsToTwipsX(Me.Width)) / VB6.TwipsPerPixelX()), _
        CInt((VB6.PixelsToTwipsY(frmView.Instance.Top) + mc_TopOffset) / VB6.TwipsPerPixelY()), 0, 0, 65)
    End Sub

	Private Sub frmStatus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

		g_DispCtrl.m_Status = False

		timFocus.Enabled = False
		If g_DispCtrl.m_View = True Then
			frmView.Instance.Activate()
		End If

	End Sub

    'タイマによるランプの点滅制御
    Private Sub timLamp_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timLamp.Tick

        Dim i As Short
        Dim index As Short
        For i = 0 To 5
            If m_LampOn(0, i) <> m_LampOn(1, i) Then
                If m_LampOn(1, i) Then
                    ' Image 0 is the unlit lamp, and lamp i's lit image sits at index i + 1.
                    index = i + 1
                Else
                    index = 0
                End If
                Me.imgStatus.Item(i).Image = imlStatus.Images.Item(index)
                m_LampOn(0, i) = m_LampOn(1, i)
            End If
        Next i

    End Sub

    'タイマによる軸の再描画の制御
    Private Sub timAxis_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timAxis.Tick

        Dim i As Short
        For i = 0 To 2
            If m_Axis(0, i).X <> m_Axis(1, i).X Or m_Axis(0, i).Y <> m_Axis(1, i).Y Or m_Axis(0, i).Z <> m_Axis(1, i).Z Then
                Exit For
            End If
        Next i

        ' When every axis matches, the loop finishes with i = 3, so i <= 2 means some axis
        ' changed.
        If i <= 2 Then
            Me.Invalidate()
        End If

    End Sub

	Private Sub frmStatus_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

		Dim i As Short
		Static wk(2) As Vector3
		Dim pWk1(2) As POINTAPI
        Dim pWk2(2) As POINTAPI
        Dim p2 As POINTAPI
        Dim s As String
        Dim fY As Single
        Dim dx As Integer
        Dim dx0 As Integer
        Dim dy0 As Integer
		Dim l As Single
		Dim t As Single
		Dim color As System.Drawing.Color

		s = ""
		Dim pen As System.Drawing.Pen
		pen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
		Dim fnt As System.Drawing.Font
		fnt = System.Windows.Forms.Control.DefaultFont
		Dim sb As New System.Drawing.SolidBrush(System.Drawing.Color.Black)

		With g_DispCtrl
			.m_Status = True

			pen.Width = 2

			For i = 0 To 2
				' Recording the drawn value here stops timAxis from invalidating again until new
				' data arrives.
				m_Axis(0, i) = m_Axis(1, i)
				' Z maps to screen X and Y to negated screen Y, scaled to 53 px; for example, axis
				' (0,0,1) ends at (53,0).
				pWk1(i).X = 53 * m_Axis(1, i).Z
				pWk1(i).Y = -53 * m_Axis(1, i).Y
				fY = Math.Sqrt(m_Axis(1, i).Z ^ 2 + m_Axis(1, i).Y ^ 2)
				If fY > 0 Then
					fY = 12 / fY
					pWk2(i).X = m_Axis(1, i).Z * fY
					pWk2(i).Y = -m_Axis(1, i).Y * fY
				End If
				' The label sits 12 px beyond the tip along the same direction, shifted up and
				' left by 3. For (0,0,1) this gives (62,-3). A vector with no Y or Z part puts its
				' label at (-3,-3).
				pWk2(i).X = pWk2(i).X - 3
				pWk2(i).Y = pWk2(i).Y - 3
				pWk2(i).X = pWk2(i).X + pWk1(i).X
				pWk2(i).Y = pWk2(i).Y + pWk1(i).Y
			Next i

			'ｽﾞｰﾑしたときの乱れを無くす
			color = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
			e.Graphics.Clear(color)

			For i = 0 To 2
				If pWk1(i).X < dx0 Then dx0 = pWk1(i).X
				If pWk1(i).X > dx Then dx = pWk1(i).X
				If pWk1(i).Y < dy0 Then dy0 = pWk1(i).Y
			Next i

			' Shifting by the smallest endpoint keeps every tip at least 20 px from the left and
			' top edges; a tip at Y=-53 gives an origin Y of 73.
			p2.X = 20 - dx0
			p2.Y = 20 - dy0

			'軸およびラベルの描画
			For i = 0 To 2

				If i = 0 Then
					pen.Color = System.Drawing.Color.Red
					s = "X"
				ElseIf i = 1 Then
					pen.Color = System.Drawing.Color.Blue
					' Slot 1 is labelled Z and slot 2 Y, in that order.
					s = "Z"
				Else
					pen.Color = System.Drawing.Color.Lime
					s = "Y"
				End If

				pWk1(i).X = pWk1(i).X + p2.X
				pWk1(i).Y = pWk1(i).Y + p2.Y

				Call e.Graphics.DrawLine(pen, p2.X, p2.Y, pWk1(i).X, pWk1(i).Y)

				l = pWk2(i).X + p2.X
				t = pWk2(i).Y + p2.Y
				e.Graphics.DrawString(s, fnt, sb, l, t)

			Next i

		End With

		pen.Dispose()
		sb.Dispose()

	End Sub

	Private Sub timFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timFocus.Tick

		If g_DispCtrl.m_View = True Then
			' Focus is returned only while the view window is flagged as shown.
			frmView.Instance.Activate()
		End If

	End Sub

	Private Structure POINTAPI
		Public X As Integer
		Public Y As Integer
	End Structure

End Class
