' Creating, loading, updating, deleting and finding documents against the SQL Server stand-in.
Public Class DocumentRecordTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Configure runs before each one.
    ''' </summary>
    Public Sub New()
        Configure()
    End Sub

    <Fact>
    Public Sub CreateDocument_WritesDocumentXmlAndLogRows()
        Dim oDocument As comClsDocument = NewDocument("EXAM")
        Dim dtDocument As DataTable = Rows("SELECT * FROM Document WHERE DocID = @p0", oDocument.DocumentID)
        Assert.Equal(1, dtDocument.Rows.Count)
        With dtDocument.Rows(0)
            Assert.Equal(oDocument.DocumentFilename, .Item("DocFileName"))
            ' The file name begins with the type code, the location LOC and a fixed time stamp,
            ' and the document ID follows.
            Assert.StartsWith("EXAM_LOC_12012026100500_", oDocument.DocumentFilename)
            Assert.Equal(1, .Item("CompanyType"))
            Assert.Equal(0, .Item("IsPrivate"))
            Assert.Equal(2, .Item("DocSourceType"))
            Assert.Equal("tester", .Item("CreatedUser"))
        End With
        ' The XML is kept in its own DocumentXml row, keyed by DocID, not in the Document row.
        Assert.Equal(ExamXml, Scalar("SELECT XmlString FROM DocumentXml WHERE DocID = @p0", oDocument.DocumentID))
        ' Ordering by log ID checks that the Document row is logged before the DocumentXml row.
        Dim dtLog As DataTable = Rows("SELECT TableName FROM SystemLog WHERE Action = 'CREATE' AND KeyValue = @p0 AND TableName IN ('Document', 'DocumentXml') ORDER BY ID", CStr(oDocument.DocumentID))
        Assert.Equal({"Document", "DocumentXml"}, dtLog.Rows.Cast(Of DataRow).Select(Function(dr) CStr(dr("TableName"))).ToArray())
    End Sub

    <Fact>
    Public Sub LoadDocument_GivesTheFieldsBack_AndAMissingIDClears()
        Dim oSaved As comClsDocument = NewDocument("EXAM")
        ' Loading through the ID constructor must give back every field that NewDocument saved.
        Dim oLoaded As New comClsDocument(oSaved.DocumentID)
        Assert.Equal(oSaved.DocumentFilename, oLoaded.DocumentFilename)
        Assert.Equal(oSaved.DocumentName, oLoaded.DocumentName)
        Assert.Equal("EXAM", oLoaded.DocumentType)
        ' The date literal is month first, so this is December 1, 2026, at 10:00; DocumentDate is
        ' compared after CDate.
        Assert.Equal(#12/1/2026 10:00:00 AM#, CDate(oLoaded.DocumentDate))
        Assert.Equal(Public_Or_Private_Mode.IsPublic, oLoaded.IsPrivate)
        Assert.Equal(Company_Type.C_MEDICAL, oLoaded.CompanyType)
        Assert.Equal(szGIImagePath, oLoaded.DocumentPath)
        Assert.Equal(ExamXml, oLoaded.XmlString)
        ' With compression off, the raw XML and the decoded XML are the same string.
        Assert.Equal(ExamXml, oLoaded.XmlStringRaw)

        ' Both forms of SQLSelectDR hand back a reader that can still be read.
        Dim szSql As String = "SELECT DocFileName FROM Document WHERE DocID = " & oSaved.DocumentID
        ' The plain form and the form with two extra strings must each give a reader positioned
        ' before its first row; each reader is closed before the next one is used.
        For Each dr As System.Data.SqlClient.SqlDataReader In {SQLSelectDR(szSql), SQLSelectDR(szSql, "Tests", "LoadDocument")}
            Assert.True(dr.Read())
            Assert.Equal(oSaved.DocumentFilename, dr("DocFileName"))
            dr.Close()
        Next

        ' A negative ID finds no row: GetDocument returns False and clears the object, leaving ID
        ' 0 and an empty name.
        Assert.False(oLoaded.GetDocument(-5))
        Assert.Equal(0, oLoaded.DocumentID)
        Assert.Equal("", oLoaded.DocumentName)
    End Sub

    <Fact>
    Public Sub UpdateDocument_UpdatesOrInsertsTheXmlRow_AndUnlocks()
        Dim oDocument As New comClsDocument(NewDocument("EXAM").DocumentID)
        oDocument.DocumentNote = "changed"
        oDocument.CurrentUser = "someone"
        oDocument.XmlString = "<exam>v2</exam>"
        Assert.True(oDocument.UpdateDocument())
        Assert.Equal("changed", Scalar("SELECT DocNote FROM Document WHERE DocID = @p0", oDocument.DocumentID))
        Assert.Equal("<exam>v2</exam>", Scalar("SELECT XmlString FROM DocumentXml WHERE DocID = @p0", oDocument.DocumentID))
        ' One UPDATE log row for Document and one for DocumentXml are expected.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM SystemLog WHERE Action = 'UPDATE' AND KeyValue = @p0 AND TableName IN ('Document', 'DocumentXml')", CStr(oDocument.DocumentID)))

        oDocument.UnlockDocument()
        ' After unlocking, DocCurrentUser holds an empty string rather than NULL.
        Assert.Equal("", Scalar("SELECT DocCurrentUser FROM Document WHERE DocID = @p0", oDocument.DocumentID))

        oDocument.DocumentFilename = "renamed.xml"
        Assert.True(oDocument.UpdateDocumentFilename())
        Assert.Equal("renamed.xml", Scalar("SELECT DocFileName FROM Document WHERE DocID = @p0", oDocument.DocumentID))

        ' A document saved without XML gets its DocumentXml row on update.
        Dim oNoXml As New comClsDocument(NewDocument("SCAN", "").DocumentID)
        ' An empty XML argument saves no DocumentXml row, so the update that follows must insert
        ' one rather than update it.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM DocumentXml WHERE DocID = @p0", oNoXml.DocumentID))
        oNoXml.XmlString = "<scan/>"
        Assert.True(oNoXml.UpdateDocument())
        Assert.Equal("<scan/>", Scalar("SELECT XmlString FROM DocumentXml WHERE DocID = @p0", oNoXml.DocumentID))
    End Sub

    <Fact>
    Public Sub DeleteDocument_RemovesLinkFileXmlAndRow_AndRecordsIt()
        Dim oDocument As New comClsDocument(NewDocument("EXAM").DocumentID)
        Dim nDocID As Integer = oDocument.DocumentID
        Link(nDocID, "EXAM", Doc_Category_Type.Charts, "1")
        ' A file is written at the document's path, so its removal by DeleteDocument can be
        ' checked.
        File.WriteAllText(oDocument.DocumentPath & oDocument.DocumentFilename, "<exam/>")

        Assert.True(oDocument.DeleteDocument())
        For Each szTable As String In {"DocumentLink", "DocumentXml", "Document"}
            Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM " & szTable & " WHERE DocID = @p0", nDocID))
        Next
        Assert.False(File.Exists(oDocument.DocumentPath & oDocument.DocumentFilename))
        ' The deletion is recorded in DocDelete under the file name, together with the deleting
        ' user.
        Assert.Equal("tester", Scalar("SELECT DeleteUserID FROM DocDelete WHERE DocFileName = @p0", oDocument.DocumentFilename))
        ' Four DELETE log rows are expected, one each for the link, the stored file (FTPFILE), the
        ' XML row and the document row.
        Assert.Equal(4L, Scalar("SELECT COUNT(*) FROM SystemLog WHERE Action = 'DELETE' AND KeyValue = @p0 AND TableName IN ('DocumentLink', 'FTPFILE', 'DocumentXml', 'Document')", CStr(nDocID)))

        Dim nLinkID As Integer = Link(nDocID, "EXAM", Doc_Category_Type.Charts, "2")
        ' DeleteDocumentLink succeeds for an existing link ID and returns False for ID 0.
        Assert.True(oDocument.DeleteDocumentLink(nLinkID))
        Assert.False(oDocument.DeleteDocumentLink(0))
        nLinkID = Link(nDocID, "EXAM", Doc_Category_Type.Charts, "3")
        ' UnlinkDocument also removes a link by its ID, which leaves the document with no links.
        Assert.True(oDocument.UnlinkDocument(nLinkID))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM DocumentLink WHERE DocID = @p0", nDocID))
    End Sub

    <Fact>
    Public Sub FindDocuments_ByDocumentVisitAppointmentAndPatient()
        ' Deleting first lets the FIND type be inserted again on a database where an earlier run
        ' already made it.
        Execute("DELETE FROM DocumentType WHERE DocCode = @p0", "FIND")
        Execute("INSERT INTO DocumentType (DocCode, DocDescription, DocForm, CompanyType, DocIcon, Inactive) VALUES (@p0, 'Find test', 1, 0, 'find.ico', 0)", "FIND")
        Dim oPublic As comClsDocument = NewDocument("FIND")
        ' The second document is loaded and made private through UpdateDocument, so it differs
        ' from the first only in privacy.
        Dim oPrivate As New comClsDocument(NewDocument("FIND").DocumentID)
        oPrivate.IsPrivate = Public_Or_Private_Mode.IsPrivate
        Assert.True(oPrivate.UpdateDocument())
        Dim oAppointment As comClsDocument = NewDocument("FIND", "<appointment/>")
        Dim oLive As comClsDocument = NewDocument("FIND")
        ' Visit, appointment and patient numbers of this test alone.
        Dim nVisit As Integer = oPublic.DocumentID, nAppoint As Integer = oAppointment.DocumentID, nPatient As Integer = oLive.DocumentID
        ' The public and the private document share the visit number, and only the patient
        ' document is linked as live.
        Link(oPublic.DocumentID, "FIND", Doc_Category_Type.Charts, CStr(nVisit))
        Link(oPrivate.DocumentID, "FIND", Doc_Category_Type.Charts, CStr(nVisit))
        Link(oAppointment.DocumentID, "FIND", Doc_Category_Type.Appointments, CStr(nAppoint))
        Link(oLive.DocumentID, "FIND", Doc_Category_Type.Demographics, CStr(nPatient), nIsLive:=1)
        ' The appointment row uses the same number as the link qualifier, so lookups by
        ' appointment can join to it.
        Execute("INSERT INTO Appointment (ID, ApptDate) VALUES (@p0, @p1)", nAppoint, #12/2/2026 9:00:00 AM#)

        Dim Search As New Search_String
        Search.nDocID = oPublic.DocumentID
        Search.nDocCatID = PelmeNixService.basConstantsDocLinkCategoryEnum.C_VISIT_CATEGORY
        ' By document ID with the visit category, the public document is found in PublicAndPrivate
        ' mode and not at all in IsPrivate mode.
        Assert.Equal({oPublic.DocumentID}, DocIDs(oPublic.GetChartDocumentTable(Search, Public_Or_Private_Mode.PublicAndPrivate)))
        Assert.Empty(DocIDs(oPublic.GetChartDocumentTable(Search, Public_Or_Private_Mode.IsPrivate)))
        Assert.Equal(oPublic.DocumentFilename, oPublic.GetDocumentTable(Search).Rows(0)("DocFilename"))
        Search.nDocCatID = PelmeNixService.basConstantsDocLinkCategoryEnum.C_NONE
        ' The private document is found by its own ID in IsPrivate mode.
        Assert.Equal({oPrivate.DocumentID}, DocIDs(oPublic.GetChartDocumentTable(New Search_String With {.nDocID = oPrivate.DocumentID}, Public_Or_Private_Mode.IsPrivate)))
        ' With category C_NONE, the document table row also carries the XML in its xmlstring
        ' column.
        Assert.Equal(ExamXml, oPublic.GetDocumentTable(Search).Rows(0)("xmlstring"))

        Search = New Search_String
        Search.nVisitID = nVisit
        Search.nPatientID = nPatient
        ' By visit and patient, public mode gives the public visit document plus the live patient
        ' document, and private mode gives only the private one; GetDocumentTable gives both visit
        ' documents but not the patient's. The IDs are sorted, and creation order sets the
        ' expected order.
        Assert.Equal({oPublic.DocumentID, oLive.DocumentID}, DocIDs(oPublic.GetChartDocumentTable(Search, Public_Or_Private_Mode.IsPublic)))
        Assert.Equal({oPrivate.DocumentID}, DocIDs(oPublic.GetChartDocumentTable(Search, Public_Or_Private_Mode.IsPrivate)))
        Assert.Equal({oPublic.DocumentID, oPrivate.DocumentID}, DocIDs(oPublic.GetDocumentTable(Search)))

        Search = New Search_String
        Search.nAppointID = nAppoint
        Search.nPatientID = nPatient
        Dim dtAppointment As DataTable = oPublic.GetChartDocumentTable(Search, Public_Or_Private_Mode.PublicAndPrivate)
        ' The appointment document and the live document are both returned, and the unsorted first
        ' row must be the appointment document, as its XML shows.
        Assert.Equal({oAppointment.DocumentID, oLive.DocumentID}, DocIDs(dtAppointment))
        Assert.Equal("<appointment/>", dtAppointment.Rows(0)("xmlstring"))
        Assert.Equal({oAppointment.DocumentID}, DocIDs(oPublic.GetDocumentTable(Search)))

        Search = New Search_String
        Search.nPatientID = nPatient
        Assert.Equal({oLive.DocumentID}, DocIDs(oPublic.GetLiveDocumentTable(Search)))
        ' With no patient number given, GetLiveDocumentTable returns Nothing rather than an empty
        ' table.
        Assert.Null(oPublic.GetLiveDocumentTable(New Search_String))

        Dim dtLinked As DataTable = oPublic.GetLinkedDocuments(oPublic.DocumentID)
        Assert.Equal("find.ico", dtLinked.Rows(0)("DocIcon"))
        ' DocQualifierID holds the visit number as text, as Link stored it.
        Assert.Equal(CStr(nVisit), dtLinked.Rows(0)("DocQualifierID"))
        Assert.Equal(oPublic.DocumentFilename, oPublic.GetDocumentFilename())
    End Sub

    Private Shared Function DocIDs(dt As DataTable) As Integer()
        ' Sorting makes the asserts independent of the order the query returns rows in.
        Return dt.Rows.Cast(Of DataRow).Select(Function(dr) CInt(dr("DocID"))).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub GetNewID_SeedsAnEmptyCounterAndAdvancesIt()
        ' MAX(NextID) is kept so it can be put back later; the restore uses at least 3, so the
        ' counter never falls below the numbers this test handed out, and a NULL (an empty table)
        ' restores nothing.
        Dim nNext As Object = Scalar("SELECT MAX(NextID) FROM NextMenuID")
        Execute("DELETE FROM NextMenuID")
        Try
            ' On an empty table, GetNewID seeds the counter and returns 1, then 2, and the stored
            ' NextID is left at 3, the next value to hand out.
            Assert.Equal(1, GetNewID(gszConnectionstring, "NextMenuID"))
            Assert.Equal(2, GetNewID(gszConnectionstring, "NextMenuID"))
            Assert.Equal(3, Scalar("SELECT NextID FROM NextMenuID"))
        Finally
            ' The categories other tests made keep their numbers.
            If Not IsDBNull(nNext) Then Execute("UPDATE NextMenuID SET NextID = @p0", Math.Max(CInt(nNext), 3))
        End Try
    End Sub

    <Fact>
    Public Sub XmlString_IsStoredCompressedWhenPreferencesSaySo()
        ' Compression is on for this test only, and Finally turns it off, so other tests store
        ' plain XML.
        Execute("UPDATE Preferences SET CompressXMLStringDB = 1")
        Try
            ' The 5000 repeated characters compress well, so the stored text, marker included,
            ' must come to under 1000 characters.
            Dim szXml As String = "<?xml version='1.0'?><exam>" & New String("a"c, 5000) & "</exam>"
            Dim oDocument As comClsDocument = NewDocument("EXAM", szXml)
            Dim dr As DataRow = Rows("SELECT * FROM DocumentXml WHERE DocID = @p0", oDocument.DocumentID).Rows(0)
            Assert.StartsWith("<COMPRESSED>", CStr(dr("XmlString")))
            Assert.True(CStr(dr("XmlString")).Length < 1000)
            ' The row is flagged with XmlStringCompressed = 1, and loading the document
            ' decompresses it to the exact original.
            Assert.Equal(1, dr("XmlStringCompressed"))
            Assert.Equal(szXml, New comClsDocument(oDocument.DocumentID).XmlString)
        Finally
            Execute("UPDATE Preferences SET CompressXMLStringDB = 0")
        End Try
    End Sub

    <Fact>
    Public Sub SQLInsert_WithoutAConnectionString_RunsNothing()
        ' With no connection string, SQLInsert returns 0 and writes nothing; Finally restores the
        ' global through Configure, so later tests connect again.
        gszConnectionstring = Nothing
        Try
            Assert.Equal(0, SQLInsert("INSERT INTO DocDelete (Reason) VALUES ('NOCONN')", 5))
        Finally
            Configure()
        End Try
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM DocDelete WHERE Reason = 'NOCONN'"))
    End Sub

End Class
