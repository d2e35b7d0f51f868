Imports Kinematics
Imports Xunit

Public Class CKinematicSTests

    ' A six-axis arm: base height, upper arm, forearm offset and length, flange, shoulder shift.
    Private Shared Function NewArm() As CKinematicS
        Dim k As New CKinematicS()
        Dim lengths() As Single = {450, 600, 150, 640, 100, 0, 0, 150, 0, 0, 10, 180}
        For i As Short = 0 To 11
            k.jiku(i) = lengths(i)
        Next
        For i As Short = 0 To 5
            k.min(i) = -170
            k.max(i) = 170
        Next
        k.slfchk(1) = 100000
        Return k
    End Function

    Private Shared ReadOnly Joints() As Single = {10, 20, -15, 30, 40, 50}

    Private Shared Function PoseOf(joints() As Single) As Single()
        Dim k = NewArm()
        For i As Short = 0 To 5
            k(i) = joints(i)
        Next
        k.Cptob()
        Return New Single() {k.x, k.y, k.z, k.a, k.b, k.c, k.sp}
    End Function

    Private Shared Function SolveFor(pose() As Single, k As CKinematicS) As Boolean
        k.x = pose(0) : k.y = pose(1) : k.z = pose(2)
        k.a = pose(3) : k.b = pose(4) : k.c = pose(5) : k.sp = CByte(pose(6))
        Return k.Cbtop()
    End Function

    <Fact>
    Public Sub JointsToPoseAndBackAgree()
        Dim pose = PoseOf(Joints)
        Dim k = NewArm()
        Assert.True(SolveFor(pose, k))
        For i As Short = 0 To 5
            Assert.InRange(k(i), Joints(i) - 0.05F, Joints(i) + 0.05F)
        Next
    End Sub

    <Fact>
    Public Sub AnOutOfLimitAngleIsRefused()
        Dim pose = PoseOf(Joints)
        Dim k = NewArm()
        k.max(4) = 30
        Assert.False(SolveFor(pose, k))
    End Sub

End Class
