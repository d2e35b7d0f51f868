Option Strict Off
Option Explicit On
Imports System.Data.SQLite

''' <summary>
''' The weld-condition database (tables TBL1 to TBL4) in one SQLite file beside the program.
''' Table and column names come from the program's own table classes; a single value that
''' a caller hands in quoted (ToSqlText) is unquoted and passed as a parameter.
''' </summary>
Public Class dbSqlite

    Private m_Conn As SQLiteConnection

    ''' <summary>The database file (default: WeldCondition.db in the program folder).</summary>
    Public Property DbPath As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "WeldCondition.db")

    Public Sub ConnectionOpen()
        If m_Conn Is Nothing Then
            m_Conn = New SQLiteConnection("Data Source=" & DbPath)
            m_Conn.Open()
        End If
    End Sub

    Public Sub ConnectionClose()
        If m_Conn IsNot Nothing Then
            m_Conn.Close()
            m_Conn = Nothing
        End If
    End Sub

    Public Function CheckTableExist(ByVal tableName As String) As Boolean
        Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM sqlite_master WHERE type='table' AND name=@name", m_Conn)
            cmd.Parameters.AddWithValue("@name", tableName)
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    Public Sub CreateTable(ByVal tableName As String, ByVal columns As String)
        NonQuery("CREATE TABLE " & tableName & " (" & columns & ")")
    End Sub

    ''' <summary>Inserts one row; values is the table class's own quoted value list.</summary>
    Public Sub InsertRecord(ByVal tableName As String, ByVal keys As String, ByVal values As String)
        NonQuery("INSERT INTO " & tableName & " (" & keys & ") VALUES (" & values & ")")
    End Sub

    Public Sub UpdateField(ByVal tableName As String, ByVal field As String, ByVal value As Object, ByVal keyField As String, ByVal keyValue As Object)
        Using cmd As New SQLiteCommand("UPDATE " & tableName & " SET " & field & "=@value WHERE " & keyField & "=@key", m_Conn)
            cmd.Parameters.AddWithValue("@value", Unquote(value))
            cmd.Parameters.AddWithValue("@key", Unquote(keyValue))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub DeleteRecord(ByVal tableName As String, ByVal keyField As String, ByVal keyValue As Object)
        Using cmd As New SQLiteCommand("DELETE FROM " & tableName & " WHERE " & keyField & "=@key", m_Conn)
            cmd.Parameters.AddWithValue("@key", Unquote(keyValue))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function GetRecord(ByVal tableName As String, ByVal keyField As String, ByVal keyValue As Object) As DataTable
        Using cmd As New SQLiteCommand("SELECT * FROM " & tableName & " WHERE " & keyField & "=@key", m_Conn)
            cmd.Parameters.AddWithValue("@key", Unquote(keyValue))
            Return Fill(cmd)
        End Using
    End Function

    Public Function ReadAllData(ByVal tableName As String) As DataTable
        Return ExecuteSQL("SELECT * FROM " & tableName)
    End Function

    Public Function ReadAllDataASC(ByVal tableName As String, ByVal orderField As String) As DataTable
        Return ExecuteSQL("SELECT * FROM " & tableName & " ORDER BY " & orderField & " ASC")
    End Function

    Public Function GetInt(ByVal sql As String) As Integer
        Using cmd As New SQLiteCommand(sql, m_Conn)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    Public Function ExecuteSQL(ByVal sql As String) As DataTable
        Using cmd As New SQLiteCommand(sql, m_Conn)
            Return Fill(cmd)
        End Using
    End Function

    Private Sub NonQuery(ByVal sql As String)
        Using cmd As New SQLiteCommand(sql, m_Conn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Fill(ByVal cmd As SQLiteCommand) As DataTable
        Dim tbl As New DataTable
        Using rd As SQLiteDataReader = cmd.ExecuteReader()
            tbl.Load(rd)
        End Using
        Return tbl
    End Function

    ''' <summary>'O''Neil' becomes O'Neil; any other value is passed as it is.</summary>
    Private Shared Function Unquote(ByVal value As Object) As Object
        Dim s As String = TryCast(value, String)
        If s IsNot Nothing AndAlso s.Length >= 2 AndAlso s.StartsWith("'") AndAlso s.EndsWith("'") Then
            Return s.Substring(1, s.Length - 2).Replace("''", "'")
        End If
        Return value
    End Function
End Class
