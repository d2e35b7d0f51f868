Imports System.IO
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
End Class
