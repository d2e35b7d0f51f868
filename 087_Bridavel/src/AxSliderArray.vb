Public Class AxSliderArray
    Inherits Microsoft.VisualBasic.Compatibility.VB6.BaseOcxArray
    Implements System.ComponentModel.IExtenderProvider

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyBase.New(Container)
    End Sub

    Public Event Change(sender As Object, e As System.EventArgs)
    Public Event MouseMoveEvent(sender As Object, e As AxMSComctlLib.ISliderEvents_MouseMoveEvent)
    Public Event MouseDownEvent(sender As Object, e As AxMSComctlLib.ISliderEvents_MouseDownEvent)
    Public Event MouseUpEvent(sender As Object, e As AxMSComctlLib.ISliderEvents_MouseUpEvent)

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Function CanExtend(target As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        If TypeOf target Is AxMSComctlLib.AxSlider Then Return BaseCanExtend(target)
    End Function

    Public Function GetIndex(o As AxMSComctlLib.AxSlider) As Short
        Return BaseGetIndex(o)
    End Function

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub SetIndex(o As AxMSComctlLib.AxSlider, Index As Short)
        BaseSetIndex(o, Index)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Function ShouldSerializeIndex(o As AxMSComctlLib.AxSlider) As Boolean
        Return BaseShouldSerializeIndex(o)
    End Function

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub ResetIndex(o As AxMSComctlLib.AxSlider)
        BaseResetIndex(o)
    End Sub

    Public Default ReadOnly Property Item(Index As Short) As AxMSComctlLib.AxSlider
        Get
            Item = CType(BaseGetItem(Index), AxMSComctlLib.AxSlider)
        End Get
    End Property

    Protected Overrides Function GetControlInstanceType() As System.Type
        Return GetType(AxMSComctlLib.AxSlider)
    End Function

    Protected Overrides Sub HookUpControlEvents(o As Object)
        Dim ctl As AxMSComctlLib.AxSlider = CType(o, AxMSComctlLib.AxSlider)
        MyBase.HookUpControlEvents(o)
        ' Every control's events are forwarded, whichever handler subscribes first.
        AddHandler ctl.Change, AddressOf HandleChange
        AddHandler ctl.MouseMoveEvent, AddressOf HandleMouseMoveEvent
        AddHandler ctl.MouseDownEvent, AddressOf HandleMouseDownEvent
        AddHandler ctl.MouseUpEvent, AddressOf HandleMouseUpEvent
    End Sub

    Private Sub HandleChange(sender As System.Object, e As System.EventArgs)
        RaiseEvent Change(sender, e)
    End Sub

    Private Sub HandleMouseMoveEvent(sender As System.Object, e As AxMSComctlLib.ISliderEvents_MouseMoveEvent)
        RaiseEvent MouseMoveEvent(sender, e)
    End Sub

    Private Sub HandleMouseDownEvent(sender As System.Object, e As AxMSComctlLib.ISliderEvents_MouseDownEvent)
        RaiseEvent MouseDownEvent(sender, e)
    End Sub

    Private Sub HandleMouseUpEvent(sender As System.Object, e As AxMSComctlLib.ISliderEvents_MouseUpEvent)
        RaiseEvent MouseUpEvent(sender, e)
    End Sub
End Class
