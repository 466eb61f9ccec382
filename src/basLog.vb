' Writes audit rows to SystemLog and a few other log tables by building INSERT text with
' StringBuilder formatting and handing it to SQLInsert. Every SystemLog row is stamped with this
' machine's name and first resolved address, both looked up once when the module's fields are
' initialized. String values are embedded after Replace doubles their single quotes, or after
' passing through FixQuotes for free text. The user column is always filled from gszUserID. Only
' LogMessage, LogEvalMgmtCodeSelection and LogTaskUserChange catch exceptions; the other routines
' let failures reach their caller.
Imports System.Text

Module basLog
    ''' <summary>
    ''' Identifies this module to DisplayError and SQLInsert, so their messages can name where a
    ''' failure came from.
    ''' </summary>
    Private Const ObjectName As String = "basLog"
    ''' <summary>
    ''' Resolved once, when the module's fields are first initialized, so every log row from this
    ''' process carries the same machine values.
    ''' </summary>
    Private host As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)
    ''' <summary>
    ''' Takes whichever address the resolver lists first; the address family is not filtered, so
    ''' this may be IPv4 or IPv6.
    ''' </summary>
    Private szMachineIP As String = host.AddressList(0).ToString()
    Private szMachineName As String = host.HostName

    ''' <summary>
    ''' This machine's address, as the log rows carry it.
    ''' </summary>
    Public Function GetIPAddress() As String
        Return szMachineIP
    End Function

    Public Enum CRUDType
        Create = 1
        Read = 2
        Update = 3
        Delete = 4
    End Enum

    ''' <summary>
    ''' Inserts one SystemLog row with Action 'CREATE'. ActionDate is the client's Now formatted by
    ''' AppendFormat, so the stored text follows the client's culture and clock, not the server's.
    ''' </summary>
    Public Sub SystemLogCreate(ByVal szTableName As String, _
            ByVal szKeyValue As String, _
            ByVal szTextValue As String, _
            ByVal UserID As String, _
            ByVal nPersonID As Integer)

        Dim SQL As New StringBuilder

        SQL.Append("INSERT INTO SystemLog (Action, TableName, UserID, ActionDate, KeyValue, TextValue, PersonID, MachineName, MachineIP)").AppendLine()
        ' PersonID ({6}) is the only value left unquoted because it is an integer; every other
        ' value is wrapped in single quotes after escaping.
        SQL.AppendFormat("VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', {6}, '{7}', '{8}')", _
            "CREATE", Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), Now, Replace(szKeyValue, "'", "''"), FixQuotes(szTextValue), _
            nPersonID, szMachineName, szMachineIP)
        SQLInsert(SQL.ToString, 0)

    End Sub

    ''' <summary>
    ''' Same row shape as SystemLogCreate, with Action 'READ'.
    ''' </summary>
    Public Sub SystemLogRead(ByVal szTableName As String, _
            ByVal szKeyValue As String, _
            ByVal szTextValue As String, _
            ByVal UserID As String, _
            ByVal nPersonID As Integer)

        Dim SQL As New StringBuilder

        SQL.Append("INSERT INTO SystemLog (Action, TableName, UserID, ActionDate, KeyValue, TextValue, PersonID, MachineName, MachineIP)").AppendLine()
        SQL.AppendFormat("VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', {6}, '{7}', '{8}')", _
            "READ", Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), Now, Replace(szKeyValue, "'", "''"), FixQuotes(szTextValue), _
            nPersonID, szMachineName, szMachineIP)
        SQLInsert(SQL.ToString, 0)

    End Sub

    ''' <summary>
    ''' Same row shape as SystemLogCreate, with Action 'UPDATE'.
    ''' </summary>
    Public Sub SystemLogUpdate(ByVal szTableName As String, _
            ByVal szKeyValue As String, _
            ByVal szTextValue As String, _
            ByVal UserID As String, _
            ByVal nPersonID As Integer)

        Dim SQL As New StringBuilder

        SQL.Append("INSERT INTO SystemLog (Action, TableName, UserID, ActionDate, KeyValue, TextValue, PersonID, MachineName, MachineIP)").AppendLine()
        SQL.AppendFormat("VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', {6}, '{7}', '{8}')", _
            "UPDATE", Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), Now, Replace(szKeyValue, "'", "''"), FixQuotes(szTextValue), _
            nPersonID, szMachineName, szMachineIP)
        SQLInsert(SQL.ToString, 0)

    End Sub

    ''' <summary>
    ''' Same row shape as SystemLogCreate, with Action 'DELETE'.
    ''' </summary>
    Public Sub SystemLogDelete(ByVal szTableName As String, _
            ByVal szKeyValue As String, _
            ByVal szTextValue As String, _
            ByVal UserID As String, _
            ByVal nPersonID As Integer)

        Dim SQL As New StringBuilder

        SQL.Append("INSERT INTO SystemLog (Action, TableName, UserID, ActionDate, KeyValue, TextValue, PersonID, MachineName, MachineIP)").AppendLine()
        SQL.AppendFormat("VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', {6}, '{7}', '{8}')", _
            "DELETE", Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), Now, Replace(szKeyValue, "'", "''"), FixQuotes(szTextValue), _
            nPersonID, szMachineName, szMachineIP)
        SQLInsert(SQL.ToString, 0)

    End Sub

    ''' <summary>
    ''' Logs a row with a caller-chosen action, which is trimmed and quote-escaped like the table
    ''' name. Any failure is reported through DisplayError together with the SQL built so far, so a
    ''' failure during formatting shows a partial statement.
    ''' </summary>
    Public Sub LogMessage(ByVal szAction As String, _
        ByVal szTableName As String, _
        ByVal szKeyValue As String, _
        ByVal szTextValue As String, _
        ByVal UserID As String, _
        ByVal nPersonID As Integer)

        Dim SQL As New StringBuilder

        Try
            SQL.Append("INSERT INTO SystemLog (Action, TableName, UserID, ActionDate, KeyValue, TextValue, PersonID, MachineName, MachineIP)").AppendLine()
            SQL.AppendFormat("VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', {6}, '{7}', '{8}')", _
            Replace(Trim(szAction), "'", "''"), Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), Now, Replace(szKeyValue, "'", "''"), FixQuotes(szTextValue), _
            nPersonID, szMachineName, szMachineIP)
            SQLInsert(SQL.ToString, 0)
        Catch ex As Exception
            DisplayError(gszConnectionstring, ObjectName, "LogMessage", "Loc1", ex.Message, SQL.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Visit-aware overload that also fills the VisitID column, and, for ALERT actions, refuses to
    ''' add a duplicate.
    ''' </summary>
    Public Sub LogMessage(ByVal szAction As String, _
        ByVal szTableName As String, _
        ByVal szKeyValue As String, _
        ByVal szTextValue As String, _
        ByVal UserID As String, _
        ByVal nPersonID As Integer, _
        ByVal nVisitID As Integer)

        Dim SQL As New StringBuilder

        Try
            ' ALERT uses INSERT ... SELECT with a NOT EXISTS guard, so calling twice with visit 7,
            ' person 3, the same text and the same user inserts one row; other actions insert
            ' unconditionally.
            If szAction = "ALERT" Then
                SQL.Append("INSERT INTO SystemLog (Action, TableName, UserID, ActionDate, KeyValue, TextValue, PersonID, MachineName, MachineIP,VisitID)").AppendLine()
                SQL.AppendFormat("SELECT '{0}', '{1}', '{2}', '{3}', '{4}', '{5}', {6}, '{7}', '{8}',{9}", _
                    Replace(Trim(szAction), "'", "''"), Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), Now, Replace(szKeyValue, "'", "''"), FixQuotes(szTextValue), _
                    nPersonID, szMachineName, szMachineIP, nVisitID).AppendLine()
                ' The duplicate test compares only VisitID, PersonID, TextValue and UserID; a
                ' different table name, key value or time still counts as the same alert.
                SQL.AppendFormat("WHERE NOT EXISTS (SELECT * FROM SystemLog WHERE Action = 'ALERT' AND VisitID = {0} AND PersonID = {1} AND TextValue = '{2}' AND UserID = '{3}')", nVisitID, nPersonID, FixQuotes(szTextValue), Replace(gszUserID, "'", "''")).AppendLine()
            Else
                SQL.Append("INSERT INTO SystemLog (Action, TableName, UserID, ActionDate, KeyValue, TextValue, PersonID, MachineName, MachineIP,VisitID)").AppendLine()
                SQL.AppendFormat("VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', {6}, '{7}', '{8}',{9})", _
                   Replace(Trim(szAction), "'", "''"), Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), Now, Replace(szKeyValue, "'", "''"), FixQuotes(szTextValue), _
                   nPersonID, szMachineName, szMachineIP, nVisitID)
            End If

            SQLInsert(SQL.ToString, 0)
        Catch ex As Exception
            DisplayError(gszConnectionstring, ObjectName, "LogMessage", "Loc1", ex.Message, SQL.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Records an evaluation and management code choice in EMLog. LogDate comes from the server's
    ''' GETDATE, unlike SystemLog rows, which use the client's Now. SQLInsert also receives the
    ''' appointment ID, the table name and a readable description.
    ''' </summary>
    Public Sub LogEvalMgmtCodeSelection(ByVal PatientID As Integer, ByVal ApptID As Integer, ByVal CPTCode As String, ByVal CPTID As Integer, ByVal MetCPTRequirements As Integer)
        Dim SQL As New StringBuilder

        Try
            With SQL
                .Append("INSERT INTO EMLog (PatientID, AppointmentID, UserID, LogDate, CPTCode, CPTID, MetCPTRequirements)").AppendLine()
                .AppendFormat("VALUES ({0}, {1}, '{2}', GETDATE(), '{3}', {4}, {5})", _
                    PatientID, ApptID, Replace(gszUserID, "'", "''"), Replace(CPTCode, "'", "''"), CPTID, MetCPTRequirements)
            End With

            SQLInsert(SQL.ToString, ApptID, "EMLog", "Log Evaluation Management selection. CPTCode: " & CPTCode & ", CPTID: " & CPTID & " for Appt: " & ApptID, PatientID, ObjectName, "LogEvalMgmtCodeSelection")

        Catch ex As Exception

            DisplayError(ex, "Loc1", SQL.ToString())

        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when SQLInsert reports more than zero affected rows. A non-numeric
    ''' szTaskID makes CInt throw, which is caught, so the function returns False.
    ''' </summary>
    Public Function LogTaskUserChange(ByVal szTaskID As String, ByVal szFromUser As String, ByVal szToUser As String) As Boolean

        Dim SQL As String

        Try
            LogTaskUserChange = False
            SQL = "INSERT INTO TaskUserLog(TaskID,FromUser,ToUser,Transferdate) VALUES (" & CInt(szTaskID) & ",'" & Replace(szFromUser, "'", "''") & "','" & Replace(szToUser, "'", "''") & "', GETDATE())"
            If SQLInsert(SQL, CInt(szTaskID), "TaskUserLog", "Log Task User Change", 0, ObjectName, "LogTaskUserChange") > 0 Then
                LogTaskUserChange = True
            Else
                LogTaskUserChange = False
            End If
        Catch ex As Exception
            LogTaskUserChange = False
            DisplayError(ex, "", "")
        End Try

    End Function

    ''' <summary>
    ''' Stores a full SQL statement's text for later inspection, passed through FixQuotes so
    ''' embedded quotes survive; the date comes from the server.
    ''' </summary>
    Public Sub SystemLogSQLStatements(ByVal szTableName As String, _
            ByVal UserID As String, _
            ByVal nPersonID As Integer, _
            ByVal szSQLStatement As String)

        Dim SQL As New StringBuilder

        SQL.Append("INSERT INTO SystemLogSQLStatements (TableName, UserID, ActionDate, PersonID, MachineName, MachineIP,SQLString)").AppendLine()
        SQL.AppendFormat("VALUES ('{0}', '{1}', getdate(), {2}, '{3}', '{4}', '{5}')", _
            Replace(Trim(szTableName), "'", "''"), Replace(gszUserID, "'", "''"), nPersonID, szMachineName, szMachineIP, FixQuotes(szSQLStatement))
        SQLInsert(SQL.ToString, 0)

    End Sub

End Module
