''' <summary>
''' Shows an error to the user in a message box and returns; nothing is thrown to the caller.
''' </summary>
Module basError

    Public Sub DisplayError(ByVal ex As Exception, ByVal szLocation As String, ByVal szSQL As String)
        DisplayError("", "", "", szLocation, ex.ToString, szSQL)
    End Sub

    ''' <summary>
    ''' The connection string is not shown: it may carry a password.
    ''' </summary>
    Public Sub DisplayError(ByVal szConnectionString As String, ByVal szObjectName As String, ByVal szProcedureName As String, ByVal szLocation As String, ByVal szMessage As String, ByVal szSQL As String)
        Dim szText As New System.Text.StringBuilder
        If szObjectName <> "" Then szText.AppendLine("Object Name: " & szObjectName)
        If szProcedureName <> "" Then szText.AppendLine("Procedure Name: " & szProcedureName)
        If szLocation <> "" Then szText.AppendLine("Location: " & szLocation)
        szText.AppendLine(szMessage)
        If szSQL <> "" Then szText.AppendLine("SQL: " & szSQL)
        MsgBox(szText.ToString, MsgBoxStyle.Critical, "ObteRa")
    End Sub

End Module
