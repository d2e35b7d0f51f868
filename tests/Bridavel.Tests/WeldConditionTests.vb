Imports System.IO
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' The weld-condition database (frmSelect's tables on SQLite): a condition stored the way
''' frmSelect.AddNewDBRecord stores it (TBL3.InsertDefault, then its fields) is found again by
''' its ID, and the gas/wire and joint rows it is built from are there.
''' </summary>
Public Class WeldConditionTests
    <Fact>
    Public Sub AWeldConditionIsStoredAndFound()
        Dim db As String = Path.Combine(Path.GetTempPath(), "bridavel-weld-" & Guid.NewGuid().ToString("N") & ".db")
        g_Sqlite.DbPath = db
        Call New TBL1().CreateTable()
        Call New TBL2().CreateTable()
        Call New TBL3().CreateTable()
        Call New TBL4().CreateTable()

        Call New TBL3().InsertDefault("C-O'NEIL-1")
        Call New TBL4().InsertDefault("C-O'NEIL-1")
        g_Sqlite.ConnectionOpen()
        Dim gasWire As DataTable = g_Sqlite.ReadAllData("TBL1")
        Dim joint As DataTable = g_Sqlite.GetRecord("TBL2", "ID_Joint", 4)
        g_Sqlite.UpdateField("TBL3", "WireName", "'" & CStr(gasWire.Rows(0)("WireName")).Replace("'", "''") & "'", "ID_Condition", "'C-O''NEIL-1'")
        g_Sqlite.UpdateField("TBL3", "ID_Joint", "'4'", "ID_Condition", "'C-O''NEIL-1'")
        Dim found As DataTable = g_Sqlite.GetRecord("TBL3", "ID_Condition", "'C-O''NEIL-1'")
        Dim none As DataTable = g_Sqlite.GetRecord("TBL3", "ID_Condition", "'C-OTHER'")
        g_Sqlite.ConnectionClose()

        Assert.Equal(1, found.Rows.Count)
        Assert.Equal(CStr(gasWire.Rows(0)("WireName")), CStr(found.Rows(0)("WireName")))
        Assert.Equal("4", CStr(found.Rows(0)("ID_Joint")))
        Assert.Equal("Bevel", CStr(joint.Rows(0)(2)))
        Assert.Equal(0, none.Rows.Count)
    End Sub

    ''' <summary>
    ''' The condition list (frmSelect, as the weld data window opens it): a condition deleted through
    ''' Edit > delete, the question answered Yes, takes its own photos and leaves those of C-10.
    ''' </summary>
    <Fact>
    Public Sub DeletingAConditionKeepsThePhotosOfTheOthers()
        g_Sqlite.DbPath = Path.Combine(Path.GetTempPath(), "bridavel-weld-" & Guid.NewGuid().ToString("N") & ".db")
        Call New TBL3().CreateTable()
        Call New TBL4().CreateTable()
        For Each id As String In {"C-1", "C-10"}
            Call New TBL3().InsertDefault(id)
            Call New TBL4().InsertDefault(id)
        Next
        Dim photos As String = Path.Combine(Path.GetDirectoryName(GetType(CFile).Assembly.Location), "Photos")
        If Directory.Exists(photos) Then Directory.Delete(photos, True)
        Directory.CreateDirectory(photos)
        For Each name As String In {"C-1-1.jpeg", "C-10-1.jpeg"}
            Using bmp As New System.Drawing.Bitmap(8, 8)
                bmp.Save(Path.Combine(photos, name), System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        Next

        Dim left As New List(Of String)
        Dim failure As Exception = Nothing
        ' The administrator mode, as the password dialog leaves it, offers the deletion.
        g_AdministratorMode = True
        StartTests.RunSta(Sub()
                              ' The question is answered Yes.
                              Dim answer As New Timer With {.Interval = 300}
                              AddHandler answer.Tick, Sub()
                                                          For Each f As Form In Application.OpenForms
                                                              If f.Visible AndAlso f.GetType().Name.Contains("MessageBox") Then
                                                                  For Each b As Button In f.Controls.OfType(Of Button)()
                                                                      If b.Text.Replace("&", "") = "Yes" Then b.PerformClick()
                                                                  Next
                                                                  Exit For
                                                              End If
                                                          Next
                                                      End Sub
                              answer.Start()
                              Dim act As New Timer With {.Interval = 1000}
                              AddHandler act.Tick, Sub()
                                                       act.Stop()
                                                       Dim sel As frmSelect = frmSelect.Instance
                                                       Try
                                                           For Each r As DataGridViewRow In sel._DGV.Rows
                                                               If CStr(r.Cells("ID_Condition").Value) = "C-1" Then sel._DGV.CurrentCell = r.Cells(0)
                                                           Next
                                                           sel._tsmEdit_1.PerformClick()
                                                           For Each r As DataGridViewRow In sel._DGV.Rows
                                                               left.Add(CStr(r.Cells("ID_Condition").Value))
                                                           Next
                                                       Catch ex As Exception
                                                           failure = ex
                                                       End Try
                                                       sel.Close()
                                                   End Sub
                              act.Start()
                              frmSelect.Instance.ShowDialog()
                              answer.Stop()
                          End Sub)
        g_AdministratorMode = False

        If failure IsNot Nothing Then Throw New Exception("the deletion failed", failure)
        Assert.Equal({"C-10"}, left)
        Assert.False(File.Exists(Path.Combine(photos, "C-1-1.jpeg")), "the deleted condition's photo goes")
        Assert.True(File.Exists(Path.Combine(photos, "C-10-1.jpeg")), "C-10's photo stays")
    End Sub
End Class
