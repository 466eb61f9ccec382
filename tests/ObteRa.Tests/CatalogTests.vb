' Document categories, menus and types, global and per operator, against the SQL Server stand-in.
Public Class CatalogTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Configure runs before each test in this
    ''' class.
    ''' </summary>
    Public Sub New()
        Configure()
    End Sub

    ''' <summary>
    ''' Reads the CatID column of each row as an integer, in row order, so that a query result can
    ''' be compared with an array.
    ''' </summary>
    Private Shared Function CatIDs(dt As DataTable) As Integer()
        Return dt.Rows.Cast(Of DataRow).Select(Function(dr) CInt(dr("CatID"))).ToArray()
    End Function

    Private Shared Function DocCodes(dt As DataTable) As String()
        Return dt.Rows.Cast(Of DataRow).Select(Function(dr) CStr(dr("DocCode"))).ToArray()
    End Function

    ''' <summary>
    ''' A document type of the larger program's, with its form.
    ''' </summary>
    Private Shared Function NewDocumentType(oDocument As comClsDocument) As String
        ' Path.GetRandomFileName starts with eight letters or digits, so the code is "T" plus
        ' eight characters, nine in all, and each call makes a fresh type that no other test
        ' shares.
        Dim szCode As String = "T" & Path.GetRandomFileName().Substring(0, 8)
        ' Form 3 is inserted only when it is missing, so a second call, or a database where
        ' another test already made it, adds no duplicate row.
        Execute("INSERT INTO DocumentForm (DocFormID, FormName) SELECT 3, 'Exam' WHERE NOT EXISTS (SELECT * FROM DocumentForm WHERE DocFormID = 3)")
        ' The 3 refers to the form made sure of above, and the insert must report 1.
        Assert.Equal(1, oDocument.InsertDocumentType(szCode, "Type " & szCode, 3, "type.ico", 1, 0, 2, 1, 0))
        Return szCode
    End Function

    <Fact>
    Public Sub DocumentCategories_GlobalAndPerOperator()
        Dim oDocument As New comClsDocument(Company_Type.C_EHR)
        ' The same cycle runs twice: once with the empty operator string, which gives the global
        ' rows, and once for operator op1.
        For Each szOperator As String In {"", "op1"}
            Dim nCatID As Integer = oDocument.InsertDocumentCategory("Letters " & szOperator, Company_Type.C_EHR, szOperator)
            Assert.True(nCatID > 0)
            ' Comparing with a one-element array means the name lookup returns this category and
            ' no other row.
            Assert.Equal({nCatID}, CatIDs(oDocument.GetDocumentCategory("Letters " & szOperator, szOperator)))
            Assert.Contains(nCatID, CatIDs(oDocument.GetDocumentCategory(Company_Type.C_EHR, szOperator)))
            ' The rename keeps the category ID, which the lookup by the new name then checks.
            Assert.True(oDocument.UpdateDocumentCategory("Mail " & szOperator, nCatID, szOperator))
            Assert.Equal({nCatID}, CatIDs(oDocument.GetDocumentCategory("Mail " & szOperator, szOperator)))
            Assert.True(oDocument.DeleteDocumentCategory(nCatID, szOperator))
            ' After the delete, a lookup by the last name it had finds nothing.
            Assert.Empty(CatIDs(oDocument.GetDocumentCategory("Mail " & szOperator, szOperator)))
        Next
        ' An operator's category is that operator's alone.
        Dim nOwn As Integer = oDocument.InsertDocumentCategory("Own", Company_Type.C_EHR, "op1")
        ' op2 must not see op1's category, and the global listing for the company type must leave
        ' it out too.
        Assert.Empty(CatIDs(oDocument.GetDocumentCategory("Own", "op2")))
        Assert.DoesNotContain(nOwn, CatIDs(oDocument.GetDocumentCategory(Company_Type.C_EHR, "")))
    End Sub

    <Fact>
    Public Sub DocumentMenus_GlobalAndPerOperator()
        Dim oDocument As New comClsDocument(Company_Type.C_FOLDER)
        Dim szCode As String = NewDocumentType(oDocument)
        For Each szOperator As String In {"", "op1"}
            Dim nCatID As Integer = oDocument.InsertDocumentCategory("Menu " & szOperator, Company_Type.C_FOLDER, szOperator)
            ' A category counts as a menu category only once a menu row links it to a document
            ' type: it is absent before InsertDocumentMenu and present after it.
            Assert.DoesNotContain(nCatID, CatIDs(oDocument.GetDocumentMenuCategory(Company_Type.C_FOLDER, szOperator)))
            ' InsertDocumentMenu returns the ID of the category it linked.
            Assert.Equal(nCatID, oDocument.InsertDocumentMenu(nCatID, szCode, szOperator))
            Assert.Contains(nCatID, CatIDs(oDocument.GetDocumentMenuCategory(Company_Type.C_FOLDER, szOperator)))
            Dim dtItems As DataTable = oDocument.GetDocumentMenuSubItems(nCatID, szOperator)
            Assert.Equal({szCode}, DocCodes(dtItems))
            ' The sub-item carries the icon stored on the document type by NewDocumentType.
            Assert.Equal("type.ico", dtItems.Rows(0)("DocIcon"))
            Assert.True(oDocument.DeleteDocumentMenu(nCatID, szCode, szOperator))
            Assert.Empty(DocCodes(oDocument.GetDocumentMenuSubItems(nCatID, szOperator)))
            ' The menu row is put back, so the delete by type code that follows has both a global
            ' row and an op1 row to remove.
            oDocument.InsertDocumentMenu(nCatID, szCode, szOperator)
        Next
        ' By type code: both the global and the operators' menu rows go.
        Assert.True(oDocument.DeleteDocumentMenu(szCode))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM DocumentMenu WHERE DocCode = @p0", szCode))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM OperatorDocMenuItems WHERE DocCode = @p0", szCode))
    End Sub

    <Fact>
    Public Sub DocumentTypes_InsertFindUpdateAndSetInactive()
        Dim oDocument As New comClsDocument(Company_Type.C_MEDICAL)
        Dim szCode As String = NewDocumentType(oDocument)
        Dim dr As DataRow = oDocument.GetDocumentTypeRecord(szCode).Rows(0)
        Assert.Equal("Type " & szCode, dr("DocDescription"))
        Assert.Equal(1, dr("UserGenerated"))
        Assert.Equal("tester", dr("LastUpdateUser"))
        Assert.Contains(szCode, DocCodes(oDocument.GetDocumentType(Company_Type.C_MEDICAL)))

        ' Every descriptive value is changed, and the record read back must show the new
        ' description, icon and approval flag.
        Assert.Equal(1, oDocument.UpdateDocumentType(szCode, "Renamed", 3, "new.ico", 0, 1, 2, 0, 1))
        dr = oDocument.GetDocumentTypeRecord(szCode).Rows(0)
        Assert.Equal("Renamed", dr("DocDescription"))
        Assert.Equal("new.ico", dr("DocIcon"))
        Assert.Equal(1, dr("ApprovalRequired"))

        ' Linking a document of this type under Appointments is what makes
        ' GetDistinctLinkedDocumentTypes list the code.
        Link(NewDocument(szCode).DocumentID, szCode, Doc_Category_Type.Appointments, "1")
        Assert.Contains(szCode, DocCodes(oDocument.GetDistinctLinkedDocumentTypes(Doc_Category_Type.Appointments)))

        Dim nCatID As Integer = oDocument.InsertDocumentCategory("Inactive", Company_Type.C_MEDICAL, "")
        ' A menu row is added first, so that setting the type inactive has one to remove.
        oDocument.InsertDocumentMenu(nCatID, szCode, "")
        ' Setting the type inactive must hide it from GetDocumentType, drop its menu rows and log
        ' exactly one DELETE of the DocumentType row, keyed by the code.
        Assert.True(oDocument.SetDocumentTypeInactive(szCode))
        Assert.DoesNotContain(szCode, DocCodes(oDocument.GetDocumentType(Company_Type.C_MEDICAL)))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM DocumentMenu WHERE DocCode = @p0", szCode))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM SystemLog WHERE Action = 'DELETE' AND TableName = 'DocumentType' AND KeyValue = @p0", szCode))
    End Sub

End Class
