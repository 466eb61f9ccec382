Imports System.Data.SqlClient

''' <summary>
''' Shared SQL helpers. Every function opens its own SqlConnection for the call and closes it before
''' returning. The global gszConnectionstring is used unless an overload takes a connection string
''' of its own.
''' </summary>
Module basSQLProcedures

    ''' <summary>
    ''' Goes into the error reports of the insert, update and delete helpers. In SQLSelectDT a
    ''' parameter of the same name hides this constant, so those reports carry the caller's object
    ''' name instead.
    ''' </summary>
    Private Const ObjectName As String = "basSQLProcedures"

    'these are three generic sql procedures that cannot fail to bring back data or insert or delete or update
    'they will throw an error to the user and report the object name and procedure name that attempted to
    'perform the action in the first place

    'Begin 3 generic SQL Procedures
    Public Function SQLExecute(ByVal sql As String) As Integer
        'big time speed enhancer, but bypasses system log statements ie. deletes etc!
        'only use ONLY if necessary. will improve speed if the soucecode does not use systemlog created
        'or deleted. The updated import of patient for instance only uses SQLExecute. because it sets it going
        'like a food processor. Much faster tan the normal read etc.

        'VB cursors are a joke, will create in SP if table is large and datatables()

        Using objConnection As New SqlConnection(gszConnectionstring)
            ' Single attempt, no transaction, no retry and no system log entry. Errors are shown
            ' to the user and swallowed, so no exception reaches the caller.
            Try
                objConnection.Open()

                Dim CMD As New SqlCommand(sql, objConnection)

                ' Rows affected. ExecuteNonQuery also returns -1 for statements other than INSERT,
                ' UPDATE and DELETE, so -1 alone does not prove the catch below ran.
                SQLExecute = CMD.ExecuteNonQuery()

                CMD.Dispose()
            Catch ex As Exception
                ' -1 is set only after the error has been displayed. The caller gets the value and
                ' nothing else.
                SQLExecute = -1
                basError.DisplayError(ex, "SQLExecute", sql.ToString)
            Finally
                objConnection.Close()
                objConnection.Dispose()
            End Try
        End Using
    End Function
    'overloaded SQLExecute for isrehab which uses a different connectionstring
    Public Function SQLExecute(ByVal szConnectString As String, ByVal sql As String) As Integer
        'big time speed enhancer, but bypasses system log statements ie. deletes etc!
        'only use ONLY if necessary. will improve speed if the soucecode does not use systemlog created
        'or deleted. The updated import of patient for instance only uses SQLExecute. because it sets it going
        'like a food processor. Much faster tan the normal read etc.

        'VB cursors are a joke, will create in SP if table is large and datatables()

        Using objConnection As New SqlConnection(szConnectString)
            ' Same as SQLExecute(sql), but the caller supplies the connection string, so
            ' gszConnectionstring need not be set.
            Try
                objConnection.Open()

                Dim CMD As New SqlCommand(sql, objConnection)


                SQLExecute = CMD.ExecuteNonQuery()

                CMD.Dispose()
            Catch ex As Exception
                SQLExecute = -1
                basError.DisplayError(ex, "SQLExecute", sql.ToString)
            Finally
                objConnection.Close()
                objConnection.Dispose()
            End Try
        End Using
    End Function
    ''' <summary>
    ''' Runs the insert in a ReadCommitted transaction with one retry. On success it returns the ID
    ''' the caller passed in, not a value read back from the database, and returns 0 otherwise. No
    ''' system log entry is written. Example: SQLInsert(sql, 42) returns 42 when one or more rows
    ''' were inserted, and 0 when none were or both attempts failed.
    ''' </summary>
    Public Function SQLInsert(ByVal sql As String, ByVal ID As Integer) As Integer
        'error flag
        Dim _Iter As Integer = 0
        ' Declared outside the loop so the Finally and the give-up branch can dispose whichever
        ' transaction the current pass opened.
        Dim objTransaction As SqlTransaction
        objTransaction = Nothing
        ' The outer Try catches what escapes the retry loop, such as a malformed connection string
        ' thrown by the SqlConnection constructor or a Rollback that throws. The function then
        ' returns whatever was assigned so far, which is 0 unless a step set it.
        Try
            ' With no connection string nothing runs and 0 comes back without any message.
            If gszConnectionstring Is Nothing Then
                Return 0

            End If

            ' Tracks whether the current transaction is still open. Commit and Rollback are then
            ' each called at most once on it, and calling either after the other throws.
            Dim bTransActionBegun As Boolean = False
            'Variables
            Dim NewRecordCount As Integer
            'create db object

            Using objConnection As New SqlConnection(gszConnectionstring)

                ' At most two passes. The first exception raises _Iter to 1 and loops, and the
                ' second reports and returns 0. The retry is immediate and follows any exception,
                ' not only a deadlock.
                Do
                    Try
                        ' The Finally closes the connection after every pass, so a retry has to
                        ' reopen it here.
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If

                        'begin within main block of code....catch/finally code kicks in to make sure nothing can go wrong
                        'Call error handling logic on connection/transaction level to ensure program continue execuion if
                        'terminated by SQL server due to deadlock, thus avoiding a lock
                        objTransaction = objConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                        'Tell Code that transaction has begun/started
                        bTransActionBegun = True
                        'insert the record using the sqlcommand (sql parameter) statement
                        'and count the new records inserted
                        Dim CMD1 As New SqlCommand(sql, objConnection)

                        CMD1.Transaction = objTransaction
                        ' A command timeout also counts as a failure and runs the whole statement
                        ' again on the retry.
                        NewRecordCount = CMD1.ExecuteNonQuery()
                        'if no records were inserted, then rollback statement and exit error routine
                        If NewRecordCount = 0 Then
                            If bTransActionBegun Then
                                ' A zero-row result is rolled back so nothing the sql text did is
                                ' kept. It is not an exception, so there is no retry and no
                                ' message.
                                objTransaction.Rollback()
                                bTransActionBegun = False
                            End If
                            SQLInsert = 0
                        Else
                            'return the primary non incremented id client side to the calling routine
                            'for instance patient id if inserting a row for the patient table
                            'inserts A row but the row may have multiple records ie. Patient Demographic, nextokin, previous medical history etc etc
                            SQLInsert = ID
                        End If

                        'commit transaction if it has been started
                        If bTransActionBegun Then
                            ' The return value is set before Commit. If Commit throws, the catch
                            ' below treats it like any other failure.
                            objTransaction.Commit()
                            bTransActionBegun = False
                        End If
                        Exit Do
                    Catch ex As Exception
                        'first attempt at performing the above was a failure. overcome errors and retry
                        'if errors persist after retrying, then give up and report the error
                        'attempt error recovery
                        If bTransActionBegun Then
                            objTransaction.Rollback()
                            bTransActionBegun = False
                        End If
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            'Loc2
                            basError.DisplayError(gszConnectionstring, ObjectName, "", "", ex.ToString, sql.ToString)

                            If objTransaction IsNot Nothing Then objTransaction.Dispose()
                            objConnection.Close()
                            SQLInsert = 0
                            ' Exit Function still runs the Finally block before leaving.
                            Exit Function
                            'Error code displayed to user for the second and final time!
                        End If
                    Finally
                        ' Runs after success as well, closing the connection before the Using
                        ' disposes it.
                        If objTransaction IsNot Nothing Then objTransaction.Dispose()
                        objConnection.Close()
                    End Try
                Loop
            End Using

        Catch ex As Exception
            'Loc2
            basError.DisplayError(ex, "Loc2", sql.ToString)
        End Try
    End Function
    'overloaded SQLINsert for isrehab which uses a different connectionstring
    Public Function SQLInsert(ByVal ConnectionString As String, ByVal sql As String, ByVal ID As Integer) As Integer
        'error flag
        Dim _Iter As Integer = 0
        ' Same as SQLInsert(sql, ID), but against the connection string passed in. A Nothing
        ' connection string returns 0 without a message.
        Dim objTransaction As SqlTransaction
        objTransaction = Nothing

        Try
            If ConnectionString Is Nothing Then
                Return 0

            End If

            Dim bTransActionBegun As Boolean = False
            'Variables
            Dim NewRecordCount As Integer
            'create db object

            Using objConnection As New SqlConnection(ConnectionString)

                Do
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If

                        'begin within main block of code....catch/finally code kicks in to make sure nothing can go wrong
                        'Call error handling logic on connection/transaction level to ensure program continue execuion if
                        'terminated by SQL server due to deadlock, thus avoiding a lock
                        objTransaction = objConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                        'Tell Code that transaction has begun/started
                        bTransActionBegun = True
                        'insert the record using the sqlcommand (sql parameter) statement
                        'and count the new records inserted
                        Dim CMD1 As New SqlCommand(sql, objConnection)
                        CMD1.Transaction = objTransaction
                        NewRecordCount = CMD1.ExecuteNonQuery
                        'if no records were inserted, then rollback statement and exit error routine
                        If NewRecordCount = 0 Then
                            If bTransActionBegun Then
                                objTransaction.Rollback()
                                bTransActionBegun = False
                            End If
                            SQLInsert = 0
                        Else
                            SQLInsert = ID
                        End If

                        'commit transaction if it has been started
                        If bTransActionBegun Then
                            objTransaction.Commit()
                            bTransActionBegun = False
                        End If
                        Exit Do
                    Catch ex As Exception
                        'first attempt at performing the above was a failure. overcome errors and retry
                        'if errors persist after retrying, then give up and report the error
                        'attempt error recovery
                        If bTransActionBegun Then
                            objTransaction.Rollback()
                            bTransActionBegun = False
                        End If
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            'Loc2
                            basError.DisplayError(ConnectionString, ObjectName, "", "", ex.ToString, sql.ToString)

                            If objTransaction IsNot Nothing Then objTransaction.Dispose()
                            objConnection.Close()
                            SQLInsert = 0
                            'Error code displayed to user for the second and final time!
                            Exit Function
                        End If
                    Finally
                        If objTransaction IsNot Nothing Then objTransaction.Dispose()
                        objConnection.Close()
                    End Try
                Loop
            End Using

        Catch ex As Exception
            'Loc2
            basError.DisplayError(ex, "Loc2", sql.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Same transaction and retry rules as SQLInsert(sql, ID). When at least one row was inserted,
    ''' it also writes a system log entry under gszUserID and returns the ID passed in.
    ''' </summary>
    Public Function SQLInsert(ByVal sql As String, ByVal ID As Integer, ByVal TableName As String, ByVal Description As String, ByVal PersonID As Integer, ByVal PassedInObjectName As String, ByVal ProcedureName As String) As Integer
        'error flag
        Dim _Iter As Integer = 0
        Dim objTransaction As SqlTransaction
        objTransaction = Nothing
        Try

            If gszConnectionstring Is Nothing Then
                Return 0

            End If

            Dim bTransActionBegun As Boolean = False
            'Variables
            Dim NewRecordCount As Integer
            'create db object

            Using objConnection As New SqlConnection(gszConnectionstring)

                Do
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If

                        'begin within main block of code....catch/finally code kicks in to make sure nothing can go wrong
                        'Call error handling logic on connection/transaction level to ensure program continue execuion if
                        'terminated by SQL server due to deadlock, thus avoiding a lock
                        objTransaction = objConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                        'Tell Code that transaction has begun/started
                        bTransActionBegun = True
                        'insert the record using the sqlcommand (sql parameter) statement
                        'and count the new records inserted
                        Dim CMD1 As New SqlCommand(sql, objConnection)
                        CMD1.Transaction = objTransaction
                        NewRecordCount = CMD1.ExecuteNonQuery
                        'if no records were inserted, then rollback statement and exit error routine
                        If NewRecordCount = 0 Then
                            If bTransActionBegun Then
                                objTransaction.Rollback()
                                bTransActionBegun = False
                            End If
                            SQLInsert = 0
                        Else
                            SQLInsert = ID
                            ' The log call sits inside the transaction before Commit. If it
                            ' throws, the insert is rolled back and the whole attempt retried, so
                            ' a nonzero result means the log call returned.
                            SystemLogCreate(TableName, ID, Description, gszUserID, PersonID)
                        End If

                        'commit transaction if it has been started
                        If bTransActionBegun Then
                            objTransaction.Commit()
                            bTransActionBegun = False
                        End If
                        Exit Do
                    Catch ex As Exception
                        'first attempt at performing the above was a failure. overcome errors and retry
                        'if errors persist after retrying, then give up and report the error
                        'attempt error recovery
                        If bTransActionBegun Then
                            objTransaction.Rollback()
                            bTransActionBegun = False
                        End If
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            ' The report carries the caller's ProcedureName and PassedInObjectName
                            ' along with the SQL text.
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, PassedInObjectName, ex.ToString, sql.ToString)

                            objConnection.Close()
                            SQLInsert = 0
                            'Error code displayed to user for the second and final time!
                            Exit Function
                        End If
                    Finally
                        If objTransaction IsNot Nothing Then objTransaction.Dispose()
                        objConnection.Close()
                    End Try
                Loop
            End Using

        Catch ex As Exception
            ' Reached only for failures outside the retry loop. The object and procedure names are
            ' folded into the message.
            basError.DisplayError(ex, "Loc2" & vbCrLf & "Object Name: " & PassedInObjectName & vbCrLf & "Procedure Name: " & ProcedureName, sql.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Runs the update in a ReadCommitted transaction with one retry. It returns 1 on success, not
    ''' the row count. With bIgnoreAffected False, a zero-row update is rolled back, reported and
    ''' returns 0. With bIgnoreAffected True, a zero-row update is committed, logged and returns 1.
    ''' Example: an update matching 3 rows returns 1, and one matching none returns 1 only when
    ''' bIgnoreAffected is True.
    ''' </summary>
    Public Function SQLUpdate(ByVal sql As String, ByVal bIgnoreAffected As Boolean, ByVal TableName As String, ByVal Description As String, ByVal ID As String, ByVal PersonID As Integer, ByVal PassedInObjectName As String, ByVal ProcedureName As String) As Integer

        'error flag
        Dim _Iter As Integer = 0
        Dim objTransaction As SqlTransaction
        objTransaction = Nothing
        Try

            If gszConnectionstring Is Nothing Then
                Return 0

            End If

            Dim bTransActionBegun As Boolean = False
            'Variables
            Dim RecordCount As Integer
            'create db object

            Using objConnection As New SqlConnection(gszConnectionstring)

                Do
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If

                        'begin within main block of code....catch/finally code kicks in to make sure nothing can go wrong
                        'Call error handling logic on connection/transaction level to ensure program continue execuion if
                        'terminated by SQL server due to deadlock, thus avoiding a lock
                        objTransaction = objConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                        'Tell Code that transaction has begun/started
                        bTransActionBegun = True
                        'update the record using the sqlcommand (sql parameter) statement
                        'and count the records updated
                        Dim CMD1 As New SqlCommand(sql, objConnection)
                        CMD1.Transaction = objTransaction
                        RecordCount = CMD1.ExecuteNonQuery
                        'if no records were updated, then rollback statement and exit error routine
                        If RecordCount = 0 And bIgnoreAffected = False Then
                            If bTransActionBegun Then
                                objTransaction.Rollback()
                                bTransActionBegun = False
                            End If
                            If bIgnoreAffected = False Then basError.DisplayError(gszConnectionstring, ObjectName, "SQLUpdate", "Loc3", "0 Records were Updated where 1 was expected!", sql)
                            SQLUpdate = 0
                        Else
                            SQLUpdate = 1
                            ' One log entry per call, whatever the row count. It runs before
                            ' Commit, so if it throws the update is rolled back and retried.
                            SystemLogUpdate(TableName, ID, Description, gszUserID, PersonID)
                        End If

                        'commit transaction if it has been started
                        If bTransActionBegun Then
                            objTransaction.Commit()
                            bTransActionBegun = False
                        End If
                        Exit Do
                    Catch ex As Exception
                        'first attempt at performing the above was a failure. overcome errors and retry
                        'if errors persist after retrying, then give up and report the error
                        'attempt error recovery
                        If bTransActionBegun Then
                            objTransaction.Rollback()
                            bTransActionBegun = False
                        End If
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            ' Second failure: reported with the caller's names, and 0 is returned.
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, PassedInObjectName, ex.ToString, sql.ToString)

                            objConnection.Close()
                            SQLUpdate = 0
                            'Error code displayed to user for the second and final time!
                            Exit Function
                        End If
                    Finally
                        If objTransaction IsNot Nothing Then objTransaction.Dispose()
                        objConnection.Close()
                    End Try
                Loop
            End Using

        Catch ex As Exception
            basError.DisplayError(ex, "Loc2" & vbCrLf & "Object Name: " & PassedInObjectName & vbCrLf & "Procedure Name: " & ProcedureName, sql.ToString)
        End Try
    End Function
    'overloaded SQLUpdate for isrehab which uses a different connectionstring
    Public Function SQLUpdate(ByVal ConnectionString As String, ByVal sql As String, ByVal bIgnoreAffected As Boolean, ByVal TableName As String, ByVal Description As String, ByVal ID As String, ByVal PersonID As Integer, ByVal PassedInObjectName As String, ByVal ProcedureName As String) As Integer

        'error flag
        Dim _Iter As Integer = 0
        ' Same as the SQLUpdate with bIgnoreAffected, but the connection is opened with the
        ' connection string passed in.
        Dim objTransaction As SqlTransaction
        objTransaction = Nothing
        Try

            If ConnectionString Is Nothing Then
                Return 0

            End If

            Dim bTransActionBegun As Boolean = False
            'Variables
            Dim RecordCount As Integer
            'create db object

            Using objConnection As New SqlConnection(ConnectionString)

                Do
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If

                        'begin within main block of code....catch/finally code kicks in to make sure nothing can go wrong
                        'Call error handling logic on connection/transaction level to ensure program continue execuion if
                        'terminated by SQL server due to deadlock, thus avoiding a lock
                        objTransaction = objConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                        'Tell Code that transaction has begun/started
                        bTransActionBegun = True
                        'update the record using the sqlcommand (sql parameter) statement
                        'and count the records updated
                        Dim CMD1 As New SqlCommand(sql, objConnection)
                        CMD1.Transaction = objTransaction
                        RecordCount = CMD1.ExecuteNonQuery
                        'if no records were updated, then rollback statement and exit error routine
                        If RecordCount = 0 And bIgnoreAffected = False Then
                            If bTransActionBegun Then
                                objTransaction.Rollback()
                                bTransActionBegun = False
                            End If
                            If bIgnoreAffected = False Then basError.DisplayError(gszConnectionstring, ObjectName, "SQLUpdate", "Loc3", "0 Records were Updated where 1 was expected!", sql)
                            SQLUpdate = 0
                        Else
                            SQLUpdate = 1
                            ' Logged only when the update is kept, before Commit. A throw here
                            ' rolls back and retries.
                            SystemLogUpdate(TableName, ID, Description, gszUserID, PersonID)
                        End If

                        'commit transaction if it has been started
                        If bTransActionBegun Then
                            objTransaction.Commit()
                            bTransActionBegun = False
                        End If
                        Exit Do
                    Catch ex As Exception
                        'first attempt at performing the above was a failure. overcome errors and retry
                        'if errors persist after retrying, then give up and report the error
                        'attempt error recovery
                        If bTransActionBegun Then
                            objTransaction.Rollback()
                            bTransActionBegun = False
                        End If
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, PassedInObjectName, ex.ToString, sql.ToString)

                            objConnection.Close()
                            SQLUpdate = 0
                            'Error code displayed to user for the second and final time!
                            Exit Function
                        End If
                    Finally
                        If objTransaction IsNot Nothing Then objTransaction.Dispose()
                        objConnection.Close()
                    End Try
                Loop
            End Using

        Catch ex As Exception
            basError.DisplayError(ex, "Loc2" & vbCrLf & "Object Name: " & PassedInObjectName & vbCrLf & "Procedure Name: " & ProcedureName, sql.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Same as the SQLUpdate with bIgnoreAffected False. Zero rows is always rolled back, reported
    ''' and returns 0. Otherwise 1 is returned after a system log entry.
    ''' </summary>
    Public Function SQLUpdate(ByVal sql As String, ByVal TableName As String, ByVal Description As String, ByVal ID As String, ByVal PersonID As Integer, ByVal PassedInObjectName As String, ByVal ProcedureName As String) As Integer

        'error flag
        Dim _Iter As Integer = 0
        Dim objTransaction As SqlTransaction
        objTransaction = Nothing
        Try

            If gszConnectionstring Is Nothing Then
                Return 0

            End If

            Dim bTransActionBegun As Boolean = False
            'Variables
            Dim RecordCount As Integer
            'create db object

            Using objConnection As New SqlConnection(gszConnectionstring)

                Do
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If

                        'begin within main block of code....catch/finally code kicks in to make sure nothing can go wrong
                        'Call error handling logic on connection/transaction level to ensure program continue execuion if
                        'terminated by SQL server due to deadlock, thus avoiding a lock
                        objTransaction = objConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                        'Tell Code that transaction has begun/started
                        bTransActionBegun = True
                        'update the record using the sqlcommand (sql parameter) statement
                        'and count the records updated
                        Dim CMD1 As New SqlCommand(sql, objConnection)
                        CMD1.Transaction = objTransaction
                        RecordCount = CMD1.ExecuteNonQuery
                        'if no records were updated, then rollback statement and exit error routine
                        If RecordCount = 0 Then
                            If bTransActionBegun Then
                                objTransaction.Rollback()
                                bTransActionBegun = False
                            End If

                            ' Reported here but, not being an exception, never retried.
                            basError.DisplayError(gszConnectionstring, ObjectName, "SQLUpdate", "Loc3", "0 Records were Updated where 1 was expected!", sql)
                            SQLUpdate = 0
                        Else
                            SQLUpdate = 1
                            SystemLogUpdate(TableName, ID, Description, gszUserID, PersonID)
                        End If

                        'commit transaction if it has been started
                        If bTransActionBegun Then
                            objTransaction.Commit()
                            bTransActionBegun = False
                        End If
                        Exit Do
                    Catch ex As Exception
                        'first attempt at performing the above was a failure. overcome errors and retry
                        'if errors persist after retrying, then give up and report the error
                        'attempt error recovery
                        If bTransActionBegun Then
                            objTransaction.Rollback()
                            bTransActionBegun = False
                        End If
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, PassedInObjectName, ex.ToString, sql.ToString)

                            objConnection.Close()
                            SQLUpdate = 0
                            'Error code displayed to user for the second and final time!
                            Exit Function
                        End If
                    Finally
                        If objTransaction IsNot Nothing Then objTransaction.Dispose()
                        objConnection.Close()
                    End Try
                Loop
            End Using

        Catch ex As Exception
            basError.DisplayError(ex, "Loc2" & vbCrLf & "Object Name: " & PassedInObjectName & vbCrLf & "Procedure Name: " & ProcedureName, sql.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Runs the delete in a ReadCommitted transaction with one retry and returns the actual number
    ''' of rows deleted. Zero rows is rolled back and returns 0 with no message and no log entry.
    ''' Example: a delete removing 3 rows returns 3 and writes one log entry for the ID passed in.
    ''' </summary>
    Public Function SQLDelete(ByVal sql As String, ByVal TableName As String, ByVal Description As String, ByVal ID As String, ByVal PersonID As Integer, ByVal PassedInObjectName As String, ByVal ProcedureName As String) As Integer

        Dim _Iter As Integer = 0

        Try

            If gszConnectionstring Is Nothing Then

                Return 0

            End If

            Dim bTransActionBegun As Boolean = False
            'Variables
            Dim RecordCount As Integer
            Dim objTransaction As SqlTransaction
            objTransaction = Nothing
            'create db object

            Using objConnection As New SqlConnection(gszConnectionstring)

                Do
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If

                        'begin within main block of code....catch/finally code kicks in to make sure nothing can go wrong
                        'Call error handling logic on connection/transaction level to ensure program continue execuion if
                        'terminated by SQL server due to deadlock, thus avoiding a lock
                        objTransaction = objConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                        'Tell Code that transaction has begun/started
                        bTransActionBegun = True
                        'delete the record using the sqlcommand (sql parameter) statement
                        'and count the records deleted
                        Dim CMD1 As New SqlCommand(sql, objConnection)
                        CMD1.Transaction = objTransaction
                        RecordCount = CMD1.ExecuteNonQuery
                        'if no records were deleted, then rollback statement and exit error routine
                        If RecordCount = 0 Then
                            If bTransActionBegun Then
                                objTransaction.Rollback()
                                bTransActionBegun = False
                            End If
                            SQLDelete = RecordCount
                        Else
                            SQLDelete = RecordCount
                            ' One entry per call even when several rows went. It is written before
                            ' Commit, so a throw here rolls the delete back and retries it.
                            SystemLogDelete(TableName, ID, Description, gszUserID, PersonID)
                        End If


                        'commit transaction if it has been started
                        If bTransActionBegun Then
                            objTransaction.Commit()
                            bTransActionBegun = False
                        End If
                        Exit Do
                    Catch ex As Exception
                        'first attempt at performing the above was a failure. overcome errors and retry
                        'if errors persist after retrying, then give up and report the error
                        'attempt error recovery
                        If bTransActionBegun Then
                            objTransaction.Rollback()
                            bTransActionBegun = False
                        End If
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            ' Second failure: reported with the caller's names, and 0 is returned.
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, PassedInObjectName, ex.ToString, sql.ToString)

                            objConnection.Close()
                            SQLDelete = 0
                            'Error code displayed to user for the second and final time!
                            Exit Function
                        End If
                    Finally
                        If objTransaction IsNot Nothing Then objTransaction.Dispose()
                        objConnection.Close()
                    End Try
                Loop
            End Using

        Catch ex As Exception
            ' Only failures outside the retry loop land here. They are labelled Loc3, unlike the
            ' other helpers.
            basError.DisplayError(ex, "Loc3" & vbCrLf & "Object Name: " & PassedInObjectName & vbCrLf & "Procedure Name: " & ProcedureName, sql.ToString)
        End Try
    End Function
    'end generic sql command procedures

    'Begin Select statements which can cause a failure...thus next level of error trapping occurs
    Public Function SQLSelectDT(ByVal SQL As String, ByVal ObjectName As String, ByVal ProcedureName As String) As DataTable
        ' Returns a filled DataTable. It is disconnected, so it stays usable after the connection
        ' closes. An empty table means no matching rows. Nothing means no connection string or two
        ' failed attempts, so callers need to check for both.
        Dim dt As New DataTable
        '2 attempts to read the database
        Dim _Iter As Integer = 0
        ' Nothing is returned without a message when the connection string is not set.
        If gszConnectionstring Is Nothing Then
            Return Nothing

        End If

        Try

            Using objConnection As New SqlConnection(gszConnectionstring)

                Do
                    ' A new adapter is made on every pass because the Using below disposes it at
                    ' the end of each attempt.
                    Dim objAdapter As New SqlDataAdapter
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            ' The Finally closes the connection after each pass, so the retry
                            ' reopens it here.
                            objConnection.Open()
                        End If
                        Using objCommand As New SqlCommand(SQL, objConnection)
                            Using objAdapter
                                objAdapter.SelectCommand = objCommand
                                objAdapter.Fill(dt)

                            End Using
                            objCommand.Dispose()
                        End Using
                        'Return record(s)
                        Return dt


                    Catch ex As Exception
                        'attempt error recovery
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            ' The first failure only counts. The loop then tries the same SQL once
                            ' more with no delay.
                            _Iter = _Iter + 1
                        Else
                            'Loc2
                            objConnection.Close()
                            ' ObjectName here is the caller's parameter, not the module constant.
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, "", ex.ToString, SQL.ToString)

                            Return Nothing
                            'Error code displayed to user for the second and final time!
                        End If
                    Finally
                        ' Also runs on the Return above, so the connection is closed before the
                        ' table reaches the caller.
                        objConnection.Close()
                    End Try

                Loop
            End Using
        Catch ex As Exception
            ' Reached for failures outside the loop, such as a malformed connection string. It is
            ' reported without object or procedure names.
            basError.DisplayError(ex, "", "")
            Return Nothing
        End Try

    End Function
    Public Function SQLSelectDT(ByVal ConnectionString As String, ByVal SQL As String, ByVal ObjectName As String, ByVal ProcedureName As String) As DataTable
        ' Same as SQLSelectDT(SQL, ObjectName, ProcedureName), but the connection is opened with
        ' the connection string passed in.
        Dim dt As New DataTable
        '2 attempts to read the database
        Dim _Iter As Integer = 0
        If ConnectionString Is Nothing Then
            Return Nothing

        End If

        Try

            Using objConnection As New SqlConnection(ConnectionString)

                Do
                    Dim objAdapter As New SqlDataAdapter
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If
                        Using objCommand As New SqlCommand(SQL, objConnection)
                            Using objAdapter
                                objAdapter.SelectCommand = objCommand
                                objAdapter.Fill(dt)

                            End Using
                            objCommand.Dispose()
                        End Using
                        'Return record(s)
                        Return dt


                    Catch ex As Exception
                        'attempt error recovery
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            'Loc2
                            objConnection.Close()
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, "", ex.ToString, SQL.ToString)

                            Return Nothing
                            'Error code displayed to user for the second and final time!
                        End If
                    Finally
                        objConnection.Close()
                    End Try

                Loop
            End Using
        Catch ex As Exception
            basError.DisplayError(ex, "", "")
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Same as SQLSelectDT(SQL, ObjectName, ProcedureName), but after a successful Fill it writes a
    ''' read entry to the system log. PersonID is a String here, unlike in the insert, update and
    ''' delete helpers.
    ''' </summary>
    Public Function SQLSelectDT(ByVal SQL As String, ByVal ObjectName As String, ByVal ProcedureName As String, ByVal TableName As String, ByVal Description As String, ByVal ID As String, ByVal PersonID As String) As DataTable
        Dim dt As New DataTable
        '2 attempts to read the database
        Dim _Iter As Integer = 0
        If gszConnectionstring Is Nothing Then
            Return Nothing
        End If

        Try
            Using objConnection As New SqlConnection(gszConnectionstring)
                Do
                    Try
                        If objConnection.State <> ConnectionState.Open Then
                            objConnection.Open()
                        End If
                        Dim objCommand As New SqlCommand(SQL, objConnection)
                        Dim objAdapter As New SqlDataAdapter
                        objAdapter.SelectCommand = objCommand
                        dt.Clear()
                        objAdapter.Fill(dt)
                        ' Runs only after Fill succeeded. If it throws, the read counts as failed
                        ' and is retried. After a second failure Nothing is returned even though
                        ' the data was read.
                        SystemLogRead(TableName, ID, Description, gszUserID, PersonID)
                        objCommand.Dispose()
                        'Return record(s)
                        Return dt


                    Catch ex As Exception
                        'attempt error recovery
                        'Error handling logic resides here, try X number times, after which displays error to user
                        If _Iter < 1 Then
                            _Iter = _Iter + 1
                        Else
                            'Loc2
                            objConnection.Close()
                            basError.DisplayError(gszConnectionstring, ObjectName, ProcedureName, "", ex.ToString, SQL.ToString)

                            Return Nothing
                            'Error code displayed to user for the second and final time!
                        End If
                    Finally
                        ' Runs on the Return as well, closing the connection before the table is
                        ' handed back.
                        objConnection.Close()
                    End Try
                Loop
            End Using
        Catch ex As Exception
            basError.DisplayError(ex, "", "")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Up to two attempts at ExecuteReader. Returns Nothing without a message when there is no
    ''' connection string, and Nothing after the error is shown when both attempts fail.
    ''' </summary>
    Public Function SQLSelectDR(ByVal SQL As String) As SqlDataReader
        '2 attempts to read the database
        Dim _Iter As Integer = 0

        If gszConnectionstring Is Nothing Then
            Return Nothing

        End If

        Try

            Dim objConnection As New SqlConnection(gszConnectionstring)

            Do
                Try
                    If objConnection.State <> ConnectionState.Open Then
                        objConnection.Open()
                    End If
                    ' A new command is made on each pass. The retry reruns the same SQL text
                    ' immediately.
                    Dim CMD As New SqlCommand(SQL, objConnection)

                    ' The reader keeps the connection open and closes it when it is closed.
                    'Return record(s)
                    Return CMD.ExecuteReader(CommandBehavior.CloseConnection)

                Catch ex As Exception
                    'attempt error recovery
                    'Error handling logic resides here, try X number times, after which displays error to user
                    If _Iter < 1 Then
                        _Iter = _Iter + 1
                        objConnection.Close()
                    Else
                        'Loc1
                        objConnection.Close()
                        ' Reported with the Loc1 label and the SQL text only.
                        basError.DisplayError(ex, "Loc1", SQL.ToString)

                        Return Nothing
                        'Error code displayed to user for the second and final time!
                    End If
                End Try

            Loop
        Catch ex As Exception
            basError.DisplayError(ex, "", "")
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Same retry and Nothing results as SQLSelectDR(SQL). Here the error is displayed before the
    ''' connection is closed.
    ''' </summary>
    Public Function SQLSelectDR(ByVal SQL As String, ByVal ObjectName As String, ByVal ProcedureName As String) As SqlDataReader
        '2 attempts to read the database
        Dim _Iter As Integer = 0

        If gszConnectionstring Is Nothing Then
            Return Nothing

        End If

        Try

            Dim objConnection As New SqlConnection(gszConnectionstring)

            Do
                Try
                    If objConnection.State <> ConnectionState.Open Then
                        objConnection.Open()
                    End If
                    Dim CMD As New SqlCommand(SQL, objConnection)

                    ' The reader keeps the connection open and closes it when it is closed.
                    'Return record(s)
                    Return CMD.ExecuteReader(CommandBehavior.CloseConnection)

                Catch ex As Exception
                    'attempt error recovery
                    'Error handling logic resides here, try X number times, after which displays error to user
                    If _Iter < 1 Then
                        _Iter = _Iter + 1
                        objConnection.Close()
                    Else
                        'Loc1
                        basError.DisplayError(ex, "Loc1", SQL.ToString)
                        objConnection.Close()
                        Return Nothing
                        'Error code displayed to user for the second and final time!
                    End If
                End Try

            Loop
        Catch ex As Exception
            basError.DisplayError(ex, "", "")
            Return Nothing
        End Try

    End Function
    'End Select Statements

End Module
