''' <summary>
''' Groups AxMSComm controls into a control array on the VB6 compatibility base class, which keeps
''' the index bookkeeping while each method here narrows it to the AxMSComm type. Each control's
''' OnComm event is re-raised as the array's OnComm with the original control as sender, so one
''' handler can serve every port and call GetIndex to tell them apart.
''' </summary>
Public Class AxMSCommArray
    Inherits Microsoft.VisualBasic.Compatibility.VB6.BaseOcxArray
    Implements System.ComponentModel.IExtenderProvider

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyBase.New(Container)
    End Sub

    Public Event OnComm(sender As Object, e As System.EventArgs)

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Function CanExtend(target As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        ' Any other target falls off the end and returns False, the default Boolean.
        If TypeOf target Is AxMSCommLib.AxMSComm Then Return BaseCanExtend(target)
    End Function

    Public Function GetIndex(o As AxMSCommLib.AxMSComm) As Short
        Return BaseGetIndex(o)
    End Function

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub SetIndex(o As AxMSCommLib.AxMSComm, Index As Short)
        BaseSetIndex(o, Index)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Function ShouldSerializeIndex(o As AxMSCommLib.AxMSComm) As Boolean
        Return BaseShouldSerializeIndex(o)
    End Function

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub ResetIndex(o As AxMSCommLib.AxMSComm)
        BaseResetIndex(o)
    End Sub

    Public Default ReadOnly Property Item(Index As Short) As AxMSCommLib.AxMSComm
        Get
            Item = CType(BaseGetItem(Index), AxMSCommLib.AxMSComm)
        End Get
    End Property

    Protected Overrides Function GetControlInstanceType() As System.Type
        Return GetType(AxMSCommLib.AxMSComm)
    End Function

    Protected Overrides Sub HookUpControlEvents(o As Object)
        Dim ctl As AxMSCommLib.AxMSComm = CType(o, AxMSCommLib.AxMSComm)
        MyBase.HookUpControlEvents(o)
        ' OnCommEvent is the event's implicit backing field, so the forwarding handler is attached
        ' only when the array's OnComm already had a subscriber at the time this control was
        ' hooked up.
        If Not OnCommEvent Is Nothing Then AddHandler ctl.OnComm, AddressOf HandleOnComm
    End Sub

    Private Sub HandleOnComm(sender As System.Object, e As System.EventArgs)
        ' Sender stays the individual control, not the array.
        RaiseEvent OnComm(sender, e)
    End Sub
End Class
