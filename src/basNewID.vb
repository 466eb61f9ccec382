''' <summary>
''' Issues sequential integer IDs from single-row counter tables in the database named by
''' gszIndexDB, and per-interface message IDs from HL7ClientIF. Each function reads the current
''' counter, then runs an UPDATE whose WHERE clause requires the counter to still equal the value it
''' read. If another caller advanced it in between, zero rows change and the loop reads again. After
''' 25 failed attempts, or on an exception, the result is -1. Otherwise the value read is returned,
''' and the counter is left one higher, or NoOfIDs higher for the multiple-ID function.
''' </summary>
Module basNewID

    ''' <summary>
    ''' Opens and owns its own connection, which the Using block disposes even after an early
    ''' failure.
    ''' </summary>
    Public Function GetNewID(ByVal ConnectionString As String, ByRef szTableName As String) As Integer
        Dim cmd As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim cnCount As Integer
        Dim nRows As Integer
        Dim NewId As Integer
        Dim SQL As String = ""

        Using cn As New SqlClient.SqlConnection(ConnectionString)

            cn.Open()

            Try

                ' The loop runs 26 passes, but pass 25 sets -1 and exits before querying, so at
                ' most 25 attempts reach the database.
                For cnCount = 0 To 25
                    NewId = 0

                    If cnCount = 25 Then
                        NewId = -1
                        Exit For

                    End If

                    ' The table name is concatenated directly after Trim; szTableName is ByRef but
                    ' is not changed here.
                    SQL = "SELECT NextID FROM " & gszIndexDB & ".dbo." & Trim(szTableName)
                    cmd = New SqlClient.SqlCommand
                    cmd.Connection = cn
                    cmd.CommandText = SQL

                    dr = cmd.ExecuteReader
                    ' An empty counter table is seeded with 1 through SQLInsert. That 1 is claimed
                    ' at once, and the UPDATE below moves the counter to 2.
                    If dr.HasRows Then
                        dr.Read()
                        NewId = dr.Item("NextID")
                    Else

                        SQL = "INSERT INTO " & gszIndexDB & ".dbo." & Trim(szTableName) & " (NextID) VALUES (1)"
                        SQLInsert(SQL, 1, gszIndexDB, "Insert NextID of 1", 0, "basNewID", "GetNewID(String, ByRef String)")
                        NewId = 1

                    End If
                    dr.Close()

                    ' Example: reading 41 issues SET NextID = 42 WHERE NextID = 41. One affected
                    ' row means 41 is returned. If a concurrent caller already moved the counter
                    ' to 42, no row matches and the next pass reads 42.
                    SQL = "UPDATE " & gszIndexDB & ".dbo." & Trim(szTableName) & " SET NextID = NextID + 1 WHERE NextID = " & NewId

                    cmd.CommandText = SQL

                    nRows = cmd.ExecuteNonQuery()

                    If nRows = 1 Then
                        Exit For
                    End If

                Next
                GetNewID = NewId

            Catch ex As Exception

                DisplayError(ex, "", SQL)
                GetNewID = -1

            Finally

                cn.Close()
                cn.Dispose()

            End Try
        End Using
    End Function

    ''' <summary>
    ''' Uses the caller's connection, which must already be open; it is neither opened nor closed
    ''' here.
    ''' </summary>
    Public Function GetNewID(ByVal cndb As SqlClient.SqlConnection, ByRef szTableName As String) As Integer
        Dim cmd As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim cnCount As Integer
        Dim nRows As Integer
        Dim NewId As Integer
        Dim SQL As String = ""

        Try

            For cnCount = 0 To 25
                NewId = 0

                If cnCount = 25 Then
                    NewId = -1
                    Exit For

                End If

                SQL = "SELECT NextID FROM " & gszIndexDB & ".dbo." & Trim(szTableName)
                cmd = New SqlClient.SqlCommand
                cmd.Connection = cndb
                cmd.CommandText = SQL

                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    NewId = dr.Item("NextID")
                Else

                    SQL = "INSERT INTO " & gszIndexDB & ".dbo." & Trim(szTableName) & " (NextID) VALUES (1)"
                    SQLInsert(SQL, 1, gszIndexDB, "Insert NextID of 1", 0, "basNewID", "GetNewID(Data.SqlClient.SqlConnection, ByRef String)")
                    NewId = 1

                End If
                dr.Close()

                SQL = "UPDATE " & gszIndexDB & ".dbo." & Trim(szTableName) & " SET NextID = NextID + 1 WHERE NextID = " & NewId

                cmd.CommandText = SQL

                nRows = cmd.ExecuteNonQuery()

                If nRows = 1 Then
                    Exit For
                End If

            Next
            GetNewID = NewId

        Catch ex As Exception

            ' Closes a reader left open by the failure so the caller's connection can still run
            ' other commands.
            If dr IsNot Nothing Then dr.Close()
            DisplayError(ex, "", SQL)
            GetNewID = -1
        End Try
    End Function

    ''' <summary>
    ''' Reserves a block of NoOfIDs consecutive values and returns the first. For example, with
    ''' NextID at 100 and NoOfIDs 5, it returns 100 and leaves 105, so the caller owns 100 through
    ''' 104. Exceptions return -1 without reporting through DisplayError.
    ''' </summary>
    Public Function GetNewIDMultiple(ByVal ConnectionString As String, ByRef szTableName As String, ByVal NoOfIDs As Integer) As Integer
        Dim cmd As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim cnCount As Integer
        Dim nRows As Integer
        Dim NewId As Integer
        Dim SQL As String = ""

        Using cn As New SqlClient.SqlConnection(ConnectionString)
            cn.Open()

            Try

                For cnCount = 0 To 25
                    NewId = 0

                    If cnCount = 25 Then
                        NewId = -1
                        Exit For

                    End If

                    SQL = "SELECT NextID FROM " & gszIndexDB & ".dbo." & Trim(szTableName)
                    cmd = New SqlClient.SqlCommand
                    cmd.Connection = cn
                    cmd.CommandText = SQL

                    dr = cmd.ExecuteReader
                    If dr.HasRows Then
                        dr.Read()
                        NewId = dr.Item("NextID")
                    Else

                        SQL = "INSERT INTO " & gszIndexDB & ".dbo." & Trim(szTableName) & " (NextID) VALUES (1)"
                        SQLInsert(SQL, 1, gszIndexDB, "Insert NextID", 0, "basNewID", "GetNewIDMultiple")
                        NewId = 1

                    End If
                    dr.Close()


                    SQL = "UPDATE " & gszIndexDB & ".dbo." & Trim(szTableName) & " SET NextID = NextID + " & NoOfIDs & " WHERE NextID = " & NewId
                    cmd.CommandText = SQL

                    nRows = cmd.ExecuteNonQuery()

                    If nRows = 1 Then
                        Exit For
                    End If

                Next
                GetNewIDMultiple = NewId

                cn.Close()
            Catch ex As Exception
                cn.Close()
                GetNewIDMultiple = -1
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Message counter keyed by the AppName row in HL7ClientIF; the interface name is bound as a
    ''' parameter rather than concatenated.
    ''' </summary>
    Public Function GetNewMsgID(ByVal ConnectionString As String, ByVal szInterfaceName As String) As Integer
        Dim cmd As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim cnCount As Integer
        Dim nRows As Integer
        Dim NewId As Integer
        Dim SQL As String = ""

        Using cn As New SqlClient.SqlConnection(ConnectionString)

            cn.Open()

            Try

                For cnCount = 0 To 25
                    NewId = 0

                    If cnCount = 25 Then
                        NewId = -1
                        Exit For

                    End If

                    SQL = "SELECT NextMsgID FROM HL7ClientIF WHERE AppName = @AppName"
                    cmd = New SqlClient.SqlCommand
                    cmd.Connection = cn
                    cmd.CommandText = SQL
                    ' A Nothing interface name is sent as an empty string so the parameter always
                    ' has a value.
                    cmd.Parameters.AddWithValue("@AppName", If(szInterfaceName, ""))

                    dr = cmd.ExecuteReader
                    ' When no row matches AppName, SQL still holds the SELECT. ExecuteNonQuery on
                    ' a SELECT returns -1, so every pass repeats until the limit and the function
                    ' returns -1.
                    If dr.HasRows Then
                        dr.Read()
                        If IsDBNull(dr.Item("NextMsgID")) Then
                            NewId = 1
                            ' A NULL counter is treated as 1, and the IS NULL guard makes only the
                            ' first caller to see the NULL claim it.
                            SQL = "UPDATE HL7ClientIF SET NextMsgID = " & NewId + 1 & " WHERE NextMsgID is NULL AND AppName = @AppName"
                        Else
                            NewId = dr.Item("NextMsgID")
                            ' Example: reading 7 issues SET NextMsgID = 8 WHERE NextMsgID = 7 for
                            ' this AppName, and returns 7 when one row changes.
                            SQL = "UPDATE HL7ClientIF SET NextMsgID = " & NewId + 1 & " WHERE NextMsgID = " & NewId & " AND AppName = @AppName"
                        End If
                    End If

                    dr.Close()

                    cmd.CommandText = SQL

                    nRows = cmd.ExecuteNonQuery()

                    If nRows = 1 Then
                        Exit For
                    End If

                Next
                GetNewMsgID = NewId

                cn.Close()
            Catch ex As Exception
                cn.Close()
                GetNewMsgID = -1
            End Try
        End Using
    End Function

End Module
