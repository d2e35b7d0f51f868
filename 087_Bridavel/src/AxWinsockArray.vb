Public Class AxWinsockArray
    Inherits Microsoft.VisualBasic.Compatibility.VB6.BaseOcxArray
    Implements System.ComponentModel.IExtenderProvider

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyBase.New(Container)
    End Sub

    Public Event ConnectEvent(sender As Object, e As System.EventArgs)
    Public Event [Error](sender As Object, e As AxMSWinsockLib.DMSWinsockControlEvents_ErrorEvent)

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Function CanExtend(target As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        If TypeOf target Is AxMSWinsockLib.AxWinsock Then Return BaseCanExtend(target)
    End Function

    Public Function GetIndex(o As AxMSWinsockLib.AxWinsock) As Short
        Return BaseGetIndex(o)
    End Function

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub SetIndex(o As AxMSWinsockLib.AxWinsock, Index As Short)
        BaseSetIndex(o, Index)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Function ShouldSerializeIndex(o As AxMSWinsockLib.AxWinsock) As Boolean
        Return BaseShouldSerializeIndex(o)
    End Function

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub ResetIndex(o As AxMSWinsockLib.AxWinsock)
        BaseResetIndex(o)
    End Sub

    Public Default ReadOnly Property Item(Index As Short) As AxMSWinsockLib.AxWinsock
        Get
            Item = CType(BaseGetItem(Index), AxMSWinsockLib.AxWinsock)
        End Get
    End Property

    Protected Overrides Function GetControlInstanceType() As System.Type
        Return GetType(AxMSWinsockLib.AxWinsock)
    End Function

    Protected Overrides Sub HookUpControlEvents(o As Object)
        Dim ctl As AxMSWinsockLib.AxWinsock = CType(o, AxMSWinsockLib.AxWinsock)
        MyBase.HookUpControlEvents(o)
        ' Every control's events are forwarded, whichever handler subscribes first.
        AddHandler ctl.ConnectEvent, AddressOf HandleConnectEvent
        AddHandler ctl.Error, AddressOf HandleError
    End Sub

    Private Sub HandleConnectEvent(sender As System.Object, e As System.EventArgs)
        RaiseEvent ConnectEvent(sender, e)
    End Sub

    Private Sub HandleError(sender As System.Object, e As AxMSWinsockLib.DMSWinsockControlEvents_ErrorEvent)
        RaiseEvent [Error](sender, e)
    End Sub
End Class
