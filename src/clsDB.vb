' Runs SQL text against a single database file through OLE DB, building statements from the table
' names, field names and values passed in. Each operation opens a fresh connection with connect,
' runs one query or command, then closes it with disconnect, so cn is shared state that only lives
' for one call. Errors are written to debug output; doSQL rethrows after closing, while the other
' methods carry on.
Imports System.Data.OleDb

Public Class clsDB

    Dim cn As OleDbConnection
    Dim dbCS As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Users\jsmith\Documents\Visual Studio 2010\Projects\TestSQL\TestSQL\db1.mdb;Persist Security Info=True"

    Sub connect()
        ' Closes any connection left over from an earlier call; on the first call cn is Nothing,
        ' so Close throws and the catch only logs it.
        disconnect()
        'open the connection to the database
        Try
            cn = New OleDbConnection(dbCS)
            cn.Open()
        Catch ex As Exception
            Debug.Write(ex.Message)
            Debug.WriteLine(cn.ConnectionString)
        End Try
    End Sub

    Sub disconnect()
        'close the database connection
        Try
            cn.Close()
        Catch ex As Exception
            Debug.Write(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On a failed query the error is logged and an empty or partly filled table named DATA is
    ''' returned instead of an exception.
    ''' </summary>
    Public Function getDataTable(ByVal sSql As String) As DataTable
        connect()
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sSql, cn)
        Dim dt As DataTable = New DataTable("DATA")
        Try
            da.Fill(dt)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Debug.WriteLine(sSql)
        End Try
        disconnect()
        Return dt
    End Function

    Sub doInsert(ByVal sTable As String, ByVal oFields As List(Of String), ByVal oValues As List(Of String))
        Dim sSql As String = "INSERT INTO " & sTable & " ("
        Try
            For Each f As String In oFields
                sSql &= f.ToString.Trim & ","
            Next
            ' Drops the trailing comma, so fields test and test2 give "INSERT INTO test
            ' (test,test2) VALUES (".
            sSql = sSql.Substring(0, sSql.Length - 1) & ") VALUES ("
            For Each v As String In oValues
                ' Each value becomes a quoted text literal with single quotes doubled, so it's
                ' becomes 'it''s'.
                sSql &= "'" & v.ToString.Replace("'", "''") & "',"
            Next
            sSql = sSql.Substring(0, sSql.Length - 1) & ")"
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Debug.WriteLine(sSql)
        End Try
        doSQL(sSql)
    End Sub

    Sub doSQL(ByVal sSql As String)
        connect()
        Try
            Dim cmd As New OleDbCommand(sSql, cn)
            cmd.CommandType = CommandType.Text
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Debug.WriteLine(sSql)
            ' Rethrows so callers see the failure; Finally still closes the connection first.
            Throw
        Finally
            disconnect()
        End Try
    End Sub

    Sub doDelete(ByVal sTable As String, ByVal sIDField As String, ByVal iID As Integer)
        ' The ID is appended unquoted, so it is compared as a number.
        doSQL("DELETE FROM " & sTable & " WHERE " & sIDField & " = " & iID)
    End Sub

    Sub testinsert()
        Dim f As List(Of String) = New List(Of String)
        Dim v As List(Of String) = New List(Of String)
        f.Add("test")
        v.Add("woo haa")
        f.Add("test2")
        v.Add("woo haa data")
        doInsert("test", f, v)
    End Sub

    Function getNewestAutoNumber(ByVal sTable As String, ByVal sIDField As String) As Integer
        Dim sSql As String = "SELECT MAX(" & sIDField & ") FROM " & sTable
        Try
            Dim dt As DataTable = getDataTable(sSql)
            ' MAX comes back as row 0, column 0; on an empty table it is DBNull, CInt fails and -1
            ' is returned.
            Return CInt(dt.Rows(0)(0))
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Return -1
        End Try
    End Function

End Class
