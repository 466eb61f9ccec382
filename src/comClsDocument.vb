Imports System.IO
Imports System.Text

''' <summary>
''' Wraps a single document record for COM callers. Every property reads or writes m_DocumentFields.
''' The methods move that state between the fields, the Document, DocumentXml, DocumentLink and
''' DocumentAnnotation tables, and the image store. The store is either a folder reached by plain
''' file I/O or the gPelmeNixService web service, and the global bGIUseWebService chooses between
''' them. Methods that need the path, file name or ID expect a document loaded by GetDocument or the
''' DocumentID constructor, or fields set by hand.
''' </summary>
<ComClass(comClsDocument.ClassId, comClsDocument.InterfaceId, comClsDocument.EventsId)> _
Public Class comClsDocument

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "d5ef98b0-8cbf-4ba0-8d08-23438d7668bc"
    Public Const InterfaceId As String = "d92ff095-e9ee-46f1-9a06-398bc0b4b38a"
    Public Const EventsId As String = "13824239-cd1e-4512-ae66-c09c3bd63397"
#End Region

#Region "A. Class Variables"

    ''' <summary>
    ''' Passed as the source name to the SQL helpers and logging calls, so their entries from this
    ''' class carry this name rather than the class's own name.
    ''' </summary>
    Private Const ObjectName As String = "clsDocument"

    ''' <summary>
    ''' Holds every persisted value of the document. The properties are thin pass-throughs to it, so
    ''' clearing or reloading it resets the whole object at once.
    ''' </summary>
    Private m_DocumentFields As clsDocumentFields
    ''' <summary>
    ''' Company type of the application that created this object. Clear and the not-found branch of
    ''' GetDocument always copy it back into the fields. InsertDocument and SetDocumentFilename copy
    ''' it only when the fields hold 0, so the default survives resets.
    ''' </summary>
    Private nCallingApp As Integer = 0
    ''' <summary>
    ''' Created together with the object and exposed through ConnectionProperties. The methods shown
    ''' reach the database through the SQL helpers and the global gszConnectionstring.
    ''' </summary>
    Private oConnectionProperties As New clsGlobalParameters

#End Region

#Region "The New() section"

    ''' <summary>
    ''' Produces an empty document whose company type stays 0 until CompanyType is set. Errors while
    ''' setting up the fields are shown in a message box instead of being thrown to the caller.
    ''' </summary>
    Public Sub New()
        Try
            ' The fields object must exist before Clear, because Clear and every property
            ' dereference it.
            m_DocumentFields = New clsDocumentFields
            m_DocumentFields.Clear()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Loads the document straight away, then adopts the loaded row's CompanyType as the calling
    ''' app, so later Clear calls keep it. When no row exists, GetDocument clears the fields, the
    ''' company type it writes is still 0, and nCallingApp therefore ends up 0.
    ''' </summary>
    Public Sub New(ByVal DocumentID As Integer)

        Try
            m_DocumentFields = New clsDocumentFields
            ' Calls the class Clear rather than the fields' own Clear. It also stamps nCallingApp,
            ' which is still 0 at this point, into the company type.
            Clear()

            GetDocument(DocumentID)
            nCallingApp = m_DocumentFields.nCompanyType

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Use this overload when creating a new document for one application. The type is kept both as
    ''' the default in nCallingApp and in the fields, so InsertDocument writes it without further
    ''' setup.
    ''' </summary>
    Public Sub New(ByVal CallingApp As Company_Type)

        Try
            m_DocumentFields = New clsDocumentFields
            m_DocumentFields.Clear()
            ' Retrieve the "Calling" App from the Company_Type passed to clsDocument
            nCallingApp = CallingApp
            m_DocumentFields.nCompanyType = nCallingApp

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Ends in the same state as the Company_Type overload: cleared fields stamped with CallingApp,
    ''' which also becomes the default for later Clear calls.
    ''' </summary>
    Public Sub New(ByRef ConnectionString As String, ByRef UserID As String, ByRef CallingApp As Company_Type)
        Try
            m_DocumentFields = New clsDocumentFields
            m_DocumentFields.Clear()
            nCallingApp = CallingApp
            m_DocumentFields.nCompanyType = nCallingApp

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Class Properties"


    Public Property ConnectionProperties() As clsGlobalParameters
        Get
            Return oConnectionProperties
        End Get
        Set(ByVal Value As clsGlobalParameters)
            oConnectionProperties = Value
        End Set
    End Property


    ''' <summary>
    ''' The key used by every query, update, delete and generated file name below. A value of 0
    ''' means no ID has been assigned yet, which SetDocumentID and DeleteDocument test for.
    ''' </summary>
    Public Property DocumentID() As Integer
        Get
            Return m_DocumentFields.nDocumentID


        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nDocumentID = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the bare name without a folder. Callers join it to DocumentPath to reach the file.
    ''' RetrieveImageFromImageStore also accepts a name holding ":\" or "\\" as a full path on its
    ''' own.
    ''' </summary>
    Public Property DocumentFilename() As String
        Get
            Return m_DocumentFields.szDocumentFileName

        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this property can change state. The getter rewrites the stored path when it lacks a
    ''' trailing backslash, so "Store" becomes "Store\" and an empty path becomes "\".
    ''' Concatenations such as DocumentPath &amp; DocumentFilename rely on that backslash.
    ''' </summary>
    Public Property DocumentPath() As String
        Get
            ' Force trailing backslash on path if it doesn't exist
            If Not m_DocumentFields.szDocumentPath.EndsWith("\") Then
                m_DocumentFields.szDocumentPath = m_DocumentFields.szDocumentPath & "\"
            End If
            Return m_DocumentFields.szDocumentPath

        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Held as text. InsertDocument writes it quoted. UpdateDocument writes DocDate only when this
    ''' is non-empty. GetDocument fills it only when the column parses as a date.
    ''' </summary>
    Public Property DocumentDate() As String
        Get
            Return m_DocumentFields.dtpDocumentDate
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.dtpDocumentDate = Value
        End Set
    End Property

    Public Property DocumentName() As String
        Get
            Return m_DocumentFields.szDocumentName
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentName = Value
        End Set
    End Property
    Public Property DocumentType() As String
        Get
            Return m_DocumentFields.szDocumentType
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentType = Value
        End Set
    End Property
    Public Property DocumentNote() As String
        Get
            Return m_DocumentFields.szDocumentNote
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentNote = Value
        End Set
    End Property
    ''' <summary>
    ''' The scan date drives the timestamp part of generated file names. When it parses as a date it
    ''' is formatted into the name; otherwise the current time is used. UpdateDocument leaves
    ''' DocScanDate unchanged when this is empty.
    ''' </summary>
    Public Property DocumentScanDate() As String
        Get
            Return m_DocumentFields.dtpDocumentScanDate
        End Get

        Set(ByVal Value As String)
            m_DocumentFields.dtpDocumentScanDate = Value
        End Set
    End Property

    Public Property DocumentLedgerPosition() As Integer
        Get
            Return m_DocumentFields.nDocumentLedgerPosition
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nDocumentLedgerPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by GetDocument from LastUpdateDate. Neither InsertDocument nor UpdateDocument writes
    ''' it, because both stamp the row with the server's GETDATE() instead.
    ''' </summary>
    Public Property DocumentLastUpdatedDate() As String
        Get
            Return m_DocumentFields.szDocumentLastUpdatedDate
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentLastUpdatedDate = Value
        End Set
    End Property


    Public Property Status() As String
        Get
            Return m_DocumentFields.szDocumentStatus
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Written to DocCurrentUser by InsertDocument and UpdateDocument. UnlockDocument clears that
    ''' column in the database but does not touch this value.
    ''' </summary>
    Public Property CurrentUser() As String
        Get
            Return m_DocumentFields.szDocumentCurrentUser
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szDocumentCurrentUser = Value
        End Set
    End Property

    Public Property ApprovedBy() As String
        Get
            Return m_DocumentFields.szApprovedby
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szApprovedby = Value
        End Set
    End Property
    Public Property ApprovalDate() As String
        Get
            Return m_DocumentFields.szApprovalDate
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szApprovalDate = Value
        End Set
    End Property

    Public Property EHRControlID() As Integer
        Get
            Return m_DocumentFields.nEHRControlID
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nEHRControlID = Value
        End Set
    End Property

    ''' <summary>
    ''' InsertDocument writes the enum's integer value. GetDocument does not select DocSourceType,
    ''' so after a load this keeps whatever the object held before.
    ''' </summary>
    Public Property DocSourceType() As Doc_Source_Type
        Get
            Return m_DocumentFields.cDocsourceType
        End Get
        Set(ByVal value As Doc_Source_Type)
            m_DocumentFields.cDocsourceType = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored text without decompressing it. Doubled single quotes are collapsed only
    ''' when the text starts with the 23-character escaped declaration &lt;?xml
    ''' version=''1.0''?&gt;. Compressed text and any other text come back unchanged.
    ''' </summary>
    ReadOnly Property XmlStringRaw() As String
        Get
            If Left(m_DocumentFields.szXmlString, 23) = "<?xml version=''1.0''?>" Then
                Return m_DocumentFields.szXmlString.Replace("''", "'")
            Else
                Return m_DocumentFields.szXmlString
            End If


        End Get

    End Property
    ''' <summary>
    ''' Creates the session token for gPelmeNixService once and caches it in the shared
    ''' szGPelmenixToken. The retry loops below blank that variable after a failed call, so the next
    ''' call here builds a fresh token. The IP address, user name, password and connection string
    ''' are each passed through EncryptString with EncryptionString before being sent.
    ''' </summary>
    Private Sub GetPelmeNixToken()
        Try
            ' A non-empty token is reused as it is. A stale token is only replaced when a caller
            ' clears the variable after a failed reply.
            If szGPelmenixToken = "" Then
                Dim oToken As New ObteRa.PelmeNixService.clsToken
                oToken.IPAddress = EncryptString(GetIPAddress(), EncryptionString)
                oToken.UserName = EncryptString(gszUserID, EncryptionString)
                oToken.Password = EncryptString(gszPassword, EncryptionString)
                oToken.ConnectionString = EncryptString(gszPelmeNixServiceConnectionString, EncryptionString)
                szGPelmenixToken = gPelmeNixService.CreateToken(oToken)
            End If
        Catch ex As Exception
            ' A failure is displayed and swallowed, which leaves the token as it was. The caller
            ' then goes on to call the service with that token.
            DisplayError(ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The getter first checks for a compressed value. If the text contains &lt;COMPRESSED&gt;, it
    ''' is unwrapped using utf-8 and the fixed &lt;COMPRESSED&gt;/&lt;/COMPRESSED&gt; markers; the
    ''' stored Text_Encoding, Compression_Prefix and Compression_Suffix are not consulted. The
    ''' unwrapped text replaces the stored text only when its reported size is above zero. The
    ''' getter then undoes quote doubling on the result.
    ''' </summary>
    Public Property XmlString() As String
        Get
            Dim szString As String = m_DocumentFields.szXmlString

            ' InStr returns a position, and VB treats any nonzero position as True. The branch is
            ' therefore taken wherever the marker appears in the text, not only at its start.
            If InStr(m_DocumentFields.szXmlString, "<COMPRESSED>") Then
                Dim CompressedString As New ObteRa.comClsCompressedString(System.Text.Encoding.GetEncoding("utf-8"))
                CompressedString.PrefixForCompressedString = "<COMPRESSED>"
                CompressedString.SuffixForCompressedString = "</COMPRESSED>"
                CompressedString.Compressed = m_DocumentFields.szXmlString
                If CompressedString.UnCompressed_Size > 0 Then
                    szString = CompressedString.UnCompressed
                End If
            End If


            ' For example, a stored "<?xml version=''1.0''?><n a=''b''/>" is returned as "<?xml
            ' version='1.0'?><n a='b'/>". The Replace runs over the whole string, not just the
            ' declaration.
            If Left(szString, 23) = "<?xml version=''1.0''?>" Then
                szString = szString.Replace("''", "'")
            End If

            Return szString
        End Get

        Set(ByVal Value As String)

            ' Set the Compression field
            Dim nCompressXMLStringDB As Integer = 0
            ' The setter queries Preferences on every assignment, so assigning XmlString needs a
            ' working database. If several rows come back, the last row's CompressXMLStringDB
            ' value is the one kept.
            Dim SQLPref As String = "SELECT CompressXMLStringDB FROM Preferences"
            Dim dt As DataTable
            ' This query is logged under the basRegister/GetEncRegistration names rather than
            ' ObjectName.
            dt = SQLSelectDT(SQLPref, "basRegister", "GetEncRegistration")
            Try
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        nCompressXMLStringDB = dr("CompressXMLStringDB")
                    Next
                End If
            Finally
                If Not dt Is Nothing Then
                    dt.Dispose()
                End If
            End Try

            ' Text is compressed when the preference is on or when the document is already flagged
            ' as compressed. A document loaded in compressed form therefore stays compressed after
            ' the preference is turned off. Blank metadata is filled with utf-8 and the
            ' <COMPRESSED> markers. To use other values, set Xml_String_Compressed, Text_Encoding
            ' and the prefix and suffix before assigning XmlString.
            If nCompressXMLStringDB > 0 Or Xml_String_Compressed > 0 Then
                If Xml_String_Compressed = 0 Then
                    Xml_String_Compressed = 1
                End If
                If Text_Encoding = "" Then
                    Text_Encoding = "utf-8"
                End If
                If Compression_Prefix = "" Then
                    Compression_Prefix = "<COMPRESSED>"
                End If
                If Compression_Suffix = "" Then
                    Compression_Suffix = "</COMPRESSED>"
                End If

                ' Text_Encoding must be a name that Encoding.GetEncoding accepts. An unknown name
                ' throws here, and the exception leaves the setter because this part has no
                ' handler.
                Dim CompressedString As New ObteRa.comClsCompressedString(System.Text.Encoding.GetEncoding(Text_Encoding))
                CompressedString.PrefixForCompressedString = Compression_Prefix
                CompressedString.SuffixForCompressedString = Compression_Suffix
                CompressedString.UnCompressed = Value

                ' A compressed size of zero means the wrapper produced nothing. The metadata is
                ' reset to the uncompressed state, and Value is stored exactly as passed in,
                ' without quote doubling.
                If CompressedString.Compressed_Size > 0 Then
                    Compression_Ratio = CompressedString.Compression_Ratio
                    Value = CompressedString.Compressed
                Else
                    Xml_String_Compressed = 0
                    Text_Encoding = ""
                    Compression_Prefix = ""
                    Compression_Suffix = ""
                    Compression_Encrypted = 0
                End If
            Else
                ' Uncompressed text has its single quotes doubled here so that InsertDocument and
                ' UpdateDocument can embed szXmlString in SQL literals directly. For example,
                ' "it's" is stored as "it''s". Text that began <?xml version='1.0'?> turns into
                ' the escaped declaration the getter looks for, which is how the getter knows to
                ' undo the doubling.
                Value = Value.ToString.Replace("'", "''")
            End If

            ' Only the in-memory field changes here. Nothing reaches the database until
            ' InsertDocument or UpdateDocument runs.
            m_DocumentFields.szXmlString = Value
        End Set
    End Property



    ''' <summary>
    ''' Written to the DocCategory column, while Category below is written to Category. GetDocument
    ''' selects neither column, so after a load both keep the object's earlier values.
    ''' </summary>
    Public Property DocumentCategory() As Integer
        Get
            Return m_DocumentFields.nDocumentCategory
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nDocumentCategory = Value
        End Set
    End Property

    Public Property Category() As Integer
        Get
            Return m_DocumentFields.nCategory
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nCategory = Value
        End Set
    End Property

    ''' <summary>
    ''' Persisted in DocumentXml.XmlStringCompressed. The XmlString setter sets it to 1 when it
    ''' compresses and back to 0 when compression yields nothing.
    ''' </summary>
    Public Property Xml_String_Compressed() As Integer
        Get
            Return m_DocumentFields.nXmlStringCompressed
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nXmlStringCompressed = Value
        End Set
    End Property

    Public Property Text_Encoding() As String
        Get
            Return m_DocumentFields.szTextEncoding
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szTextEncoding = Value
        End Set
    End Property

    Public Property Compression_Prefix() As String
        Get
            Return m_DocumentFields.szCompressedPrefix
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szCompressedPrefix = Value
        End Set
    End Property

    Public Property Compression_Suffix() As String
        Get
            Return m_DocumentFields.szCompressedSuffix
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szCompressedSuffix = Value
        End Set
    End Property

    Public Property Compression_Encrypted() As Integer
        Get
            Return m_DocumentFields.nCompressionEncrypted
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nCompressionEncrypted = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by the XmlString setter only when it compresses, as the wrapper's ratio in text form.
    ''' GetDocument does not copy this column from the row.
    ''' </summary>
    Public Property Compression_Ratio() As String
        Get
            Return m_DocumentFields.szCompressionRatio
        End Get
        Set(ByVal Value As String)
            m_DocumentFields.szCompressionRatio = Value
        End Set
    End Property

    Public Property OriginalID() As Integer
        Get
            Return m_DocumentFields.nOriginalID
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nOriginalID = Value
        End Set
    End Property

    Public Property CompanyType() As Company_Type
        Get
            Return m_DocumentFields.nCompanyType
        End Get
        Set(ByVal Value As Company_Type)
            m_DocumentFields.nCompanyType = Value
        End Set
    End Property

    ''' <summary>
    ''' The visit and appointment lists in GetChartDocumentTable and GetDocumentTable only return
    ''' rows whose RevisionID is 0.
    ''' </summary>
    Public Property RevisionID() As Integer
        Get
            Return m_DocumentFields.nRevisionID
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nRevisionID = Value
        End Set
    End Property

    Public Property MasterID() As Integer
        Get
            Return m_DocumentFields.nMasterID
        End Get
        Set(ByVal Value As Integer)
            m_DocumentFields.nMasterID = Value
        End Set
    End Property
    ''' <summary>
    ''' Comes from DocumentLink, not Document. GetDocument treats any value above 0 as live, while
    ''' the list queries match IsLive = 1 exactly. Neither InsertDocument nor UpdateDocument writes
    ''' it.
    ''' </summary>
    Public Property IsLive() As Boolean
        Get
            Return m_DocumentFields.bIsLive
        End Get
        Set(ByVal Value As Boolean)
            m_DocumentFields.bIsLive = Value
        End Set
    End Property

    ''' <summary>
    ''' Loaded as text from DocumentLink. The chart queries compare the column with appointment
    ''' dates when choosing which demographic documents to show.
    ''' </summary>
    Public Property RemovedFromLive() As String
        Get
            Return m_DocumentFields.szRemovedFromLive
        End Get
        Set(ByVal value As String)
            m_DocumentFields.szRemovedFromLive = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded as text from DocumentLink. In the chart queries it must fall after the appointment
    ''' date returned by their subquery for a demographic document to be included.
    ''' </summary>
    Public Property SetAsLive() As String
        Get
            Return m_DocumentFields.szSetAsLive
        End Get
        Set(ByVal value As String)
            m_DocumentFields.szSetAsLive = value
        End Set
    End Property
    Public Property AllowEdit() As Boolean 'Determined by the user's security permissions vs. the IsLive settings for the document and is used by the EXAM charts to prevent changing of the live document.
        Get
            Return m_DocumentFields.bAllowEdit
        End Get
        Set(ByVal value As Boolean)
            m_DocumentFields.bAllowEdit = value
        End Set
    End Property

    ''' <summary>
    ''' GetDocument maps 0 to IsPublic, 1 to IsPrivate and any other value to PublicAndPrivate.
    ''' InsertDocument and UpdateDocument write 0 only for IsPublic, so a PublicAndPrivate document
    ''' is saved as private.
    ''' </summary>
    Public Property IsPrivate() As Public_Or_Private_Mode
        Get
            Return m_DocumentFields.nIsPrivate
        End Get
        Set(ByVal Value As Public_Or_Private_Mode)
            m_DocumentFields.nIsPrivate = Value
        End Set
    End Property

    ''' <summary>
    ''' GetDocument sets this True only when the column equals 1. It is not written by
    ''' InsertDocument or UpdateDocument.
    ''' </summary>
    Public Property RequiresApproval() As Boolean
        Get
            Return m_DocumentFields.bRequiresApproval
        End Get
        Set(ByVal Value As Boolean)
            m_DocumentFields.bRequiresApproval = Value
        End Set
    End Property

#End Region

#Region "B. Public Functions"

    '****************************************************
    'PURPOSE:           Set DocumentID
    'DATA INPUT:        None
    'PARAMETERS:        None
    'NOTES:             The set function to set the
    '~~~~~~~~~~~        The key, 'DocumentID' to retrieve the
    '****************************************************
    ' Set DocumentID
    Public Function SetDocumentID() As Integer
        ' An ID that is already held (any nonzero value, negatives included) is kept, and the
        ' function returns 0, which is Nothing for Integer. Read DocumentID to get the existing
        ' value. Otherwise a fresh ID is drawn from the NextDocumentID counter through GetNewID.
        If m_DocumentFields.nDocumentID Then
            Return Nothing
        End If

        '''' set the DocumentID field
        m_DocumentFields.nDocumentID = GetNewID(gszConnectionstring, "NextDocumentID")


        Return m_DocumentFields.nDocumentID
    End Function

    '***************Insert Document Row ************
    ' Insert Document row
    Public Function InsertDocument() As Integer


        ' Inserts the Document row, then a DocumentXml row when XML text is held. DocumentID is
        ' written as given, so call SetDocumentID first for a new document. The return value is
        ' SQLInsert's result for the Document row. The DocumentXml insert's result is not checked,
        ' and any exception makes the function return 0.
        Dim szSql As New StringBuilder

        Try


            ' Nothing compares as 0 for this enum, so a company type of 0 is replaced with the
            ' object's calling app before the row is built.
            If m_DocumentFields.nCompanyType = Nothing Then
                m_DocumentFields.nCompanyType = nCallingApp
            End If

            szSql = New StringBuilder
            With szSql
                .Append("INSERT INTO Document(DocID, CompanyType, DocFileName, DocName, ")
                .Append("DocType, DocDate, DocScanDate, DocNote, LastUpdateDate, ")
                .Append("LastUpdateUser, CreatedDate, CreatedUser, DocLedgerPosition, ")
                .Append("DocStatus, DocCurrentUser, ApprovedBy, ApprovalDate, EHRControlID, ")
                .Append("DocSourceType, OriginalID, RevisionID, MasterID, Category, DocCategory, ArchiveBatchID,Linked,IsPrivate)")
                .Append(" VALUES (").AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nDocumentID).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nCompanyType).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szDocumentFileName.ToString)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szDocumentName.ToString)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szDocumentType.ToString)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.dtpDocumentDate.ToString)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.dtpDocumentScanDate.ToString)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szDocumentNote.ToString)).AppendLine()
                ' The last-update and created columns both get the server time and gszUserID, so a
                ' new row shows its creator as its last updater.
                .Append("getdate(), ").AppendLine()
                .AppendFormat("'{0}', ", gszUserID).AppendLine()
                .Append("getdate(), ").AppendLine()
                .AppendFormat("'{0}', ", gszUserID).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nDocumentLedgerPosition).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szDocumentStatus)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szDocumentCurrentUser)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szApprovedby)).AppendLine()
                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szApprovalDate)).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nEHRControlID).AppendLine()
                .AppendFormat("{0}, ", CInt(m_DocumentFields.cDocsourceType)).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nOriginalID).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nRevisionID).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nMasterID).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nCategory).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nDocumentCategory).AppendLine()
                .AppendFormat("{0}, ", m_DocumentFields.nArchiveBatchID).AppendLine()
                ' Linked is always written as 1 here, and UpdateDocument writes the same value.
                .Append("1,").AppendLine()
                ' Only IsPublic writes 0. IsPrivate, PublicAndPrivate and any other value all
                ' write 1.
                Select Case m_DocumentFields.nIsPrivate
                    Case Public_Or_Private_Mode.IsPrivate
                        .Append("1)").AppendLine()
                    Case Public_Or_Private_Mode.IsPublic
                        .Append("0)").AppendLine()
                    Case Else
                        .Append("1)").AppendLine()
                End Select
            End With

            ' The file name is passed to SQLInsert along with the SQL, which shows up in its
            ' logging for this row.
            InsertDocument = SQLInsert(szSql.ToString, m_DocumentFields.nDocumentID, "Document", m_DocumentFields.szDocumentFileName, 0, ObjectName, "InsertDocument")

            ' When szXmlString is empty, no DocumentXml row is created, and the document has only
            ' its Document row.
            If m_DocumentFields.szXmlString.Length > 0 Then
                szSql = New StringBuilder
                With szSql
                    .Append("INSERT INTO DocumentXml").AppendLine()
                    .Append("(DocID,XmlString,XmlStringCompressed,TextEncoding,CompressedPrefix,CompressedSuffix,CompressionEncrypted, CompressionRatio)").AppendLine()
                    .Append(" VALUES (").AppendLine()
                    .AppendFormat("{0}, ", m_DocumentFields.nDocumentID).AppendLine()
                    ' szXmlString is embedded without FixQuotes. The XmlString setter has already
                    ' doubled its quotes or compressed it, and GetDocument stores the loaded
                    ' column passed through FixQuotes.
                    .AppendFormat("'{0}', ", m_DocumentFields.szXmlString).AppendLine()
                    .AppendFormat("{0},", m_DocumentFields.nXmlStringCompressed).AppendLine()
                    .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szTextEncoding)).AppendLine()
                    .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szCompressedPrefix)).AppendLine()
                    .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szCompressedSuffix)).AppendLine()
                    .AppendFormat("{0},", m_DocumentFields.nCompressionEncrypted).AppendLine()
                    .AppendFormat("'{0}')", FixQuotes(m_DocumentFields.szCompressionRatio)).AppendLine()
                End With

                Call SQLInsert(szSql.ToString, m_DocumentFields.nDocumentID, "DocumentXml", m_DocumentFields.szDocumentFileName, 0, ObjectName, "InsertDocument")
            End If
        Catch ex As Exception
            InsertDocument = 0
            Call MsgBox(ex.ToString)
        End Try
    End Function


    '****************************************************
    'PURPOSE:           Clear()
    'DATA INPUT:        None
    'PARAMETERS:        None
    'NOTES:             Clears the member variables from
    '~~~~~~~~~~~        memory
    '****************************************************
    ' Clear()
    Public Sub Clear()
        ' Resets every field and restores the calling app's company type. A cleared object can
        ' then be reused for a new document of the same application.
        m_DocumentFields.Clear()
        m_DocumentFields.nCompanyType = nCallingApp
    End Sub

#Region "Document Methods"

    ''' <summary>
    ''' Picks exactly one query by the first key set above 0: the document ID (with or without a
    ''' category), then the visit, then the appointment. With none set it returns Nothing. Form_Mode
    ''' adds "IsPrivate = 1" or "IsPrivate = 0", and PublicAndPrivate adds no filter. DISTINCT
    ''' collapses the duplicate rows the joins can produce.
    ''' </summary>
    Public Function GetChartDocumentTable(ByVal szSearchstring As Search_String, Form_Mode As Public_Or_Private_Mode) As DataTable

        ' Purpose:      Retrieve a given Document record of the Document table

        Dim szSql As New StringBuilder
        Try

            ' With a category, the join to DocumentLink is INNER, so a document with no link in
            ' that category returns no rows. Without a category, the LEFT JOIN still returns an
            ' unlinked document.
            If szSearchstring.nDocID > 0 Then
                If szSearchstring.nDocCatID > 0 Then
                    With szSql
                        .Append("SELECT DISTINCT Document.DocID,DocumentLink.DocType,DocumentLink.DocQualifierID,").AppendLine()
                        .Append("Document.DocFilename,DocumentLink.DocName,").AppendLine()
                        .Append("DocDate,DocScanDate,DocNote,Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,").AppendLine()
                        .Append("LastUpdateUser,DocumentLink.DocLedgerPosition,CompanyType,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,").AppendLine()
                        .Append("DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,").AppendLine() 'Reason: Set as live in EMR.  Can only remove from live in EMR but can reset to changed in EXAM.
                        .Append("MasterID,RevisionID,OriginalID,DocCurrentUser").AppendLine()
                        .Append("FROM Document Inner Join DocumentLink on Document.DocID = DocumentLink.DocID").AppendLine()
                        .Append("LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID").AppendLine()
                        .AppendFormat("WHERE DocumentLink.DocID = {0}", szSearchstring.nDocID).AppendLine()
                        .AppendFormat("AND DocumentLink.DocCatID = {0}", CInt(szSearchstring.nDocCatID)).AppendLine()
                    End With

                    ' The privacy filter is appended after the WHERE clause built above, so it
                    ' narrows whichever single document query was chosen.
                    Select Case Form_Mode
                        Case = Public_Or_Private_Mode.IsPrivate
                            szSql.Append("AND IsPrivate = 1").AppendLine()
                        Case = Public_Or_Private_Mode.IsPublic
                            szSql.Append("AND IsPrivate = 0").AppendLine()
                        Case = Public_Or_Private_Mode.PublicAndPrivate

                        Case Else
                    End Select

                    GetChartDocumentTable = SQLSelectDT(szSql.ToString, ObjectName, "GetChartDocumentTable")
                Else
                    With szSql
                        .Append("SELECT DISTINCT Document.DocID,Document.DocName,").AppendLine()
                        .Append("DocFilename,DocDate,DocScanDate,DocNote,").AppendLine()
                        .Append("Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,").AppendLine()
                        .Append("LastUpdateUser,Document.DocLedgerPosition,CompanyType,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,").AppendLine()
                        .Append("DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,").AppendLine()
                        .Append("MasterID,RevisionID,OriginalID,DocCurrentUser").AppendLine()
                        .Append(" FROM Document").AppendLine()
                        .Append(" LEFT JOIN DocumentLink ON Document.DocID = DocumentLink.DocID").AppendLine()
                        .Append(" LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID").AppendLine()
                        .AppendFormat(" WHERE Document.DocID = {0}", szSearchstring.nDocID).AppendLine()
                    End With

                    Select Case Form_Mode
                        Case = Public_Or_Private_Mode.IsPrivate
                            szSql.Append("AND IsPrivate = 1").AppendLine()
                        Case = Public_Or_Private_Mode.IsPublic
                            szSql.Append("AND IsPrivate = 0").AppendLine()
                        Case = Public_Or_Private_Mode.PublicAndPrivate

                        Case Else
                    End Select

                    GetChartDocumentTable = SQLSelectDT(szSql.ToString, ObjectName, "GetChartDocumentTable")

                End If
            ElseIf szSearchstring.nVisitID > 0 Then
                ' A visit's list combines three sets. The first is chart documents linked to the
                ' visit. The second is live demographic documents of the patient. The third is
                ' demographic documents set live after, and removed from live before, the
                ' appointment dates returned by the subqueries. Only rows with RevisionID 0 are
                ' kept. DocQualifierID is matched as text, which is why the IDs are quoted.
                With szSql
                    .Append("SELECT DISTINCT Document.DocID,DocumentLink.DocType,DocumentLink.DocQualifierID,").AppendLine()
                    .Append("DocFilename,DocumentLink.DocName,DocumentLink.DocLinkID,").AppendLine()
                    .Append("DocDate,DocScanDate,DocNote,Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,").AppendLine()
                    .Append("LastUpdateUser,DocumentLink.DocLedgerPosition,CompanyType,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,").AppendLine()
                    .Append("DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,").AppendLine()
                    .Append("MasterID,RevisionID,OriginalID,DocCurrentUser").AppendLine()
                    .Append(" FROM Document Inner Join DocumentLink on Document.DocID = DocumentLink.DocID").AppendLine()
                    .Append(" LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID").AppendLine()
                    .AppendFormat("WHERE ((DocumentLink.DocQualifierID = '{0}'", szSearchstring.nVisitID).AppendLine()
                    .AppendFormat("AND DocumentLink.DocCatID = {0})", CInt(Doc_Category_Type.Charts)).AppendLine()
                    .Append("OR (IsLive = 1").AppendLine()
                    .AppendFormat("And DocCatID = {0}", CInt(Doc_Category_Type.Demographics)).AppendLine()
                    .AppendFormat("And DocumentLink.DocQualifierID = '{0}')", szSearchstring.nPatientID).AppendLine()
                    'Only show Demographic documents that were set as live after the prior appointment OR were removed from live after the current appointment.
                    .Append("OR (DocumentLink.SetAsLive > (SELECT ApptDate FROM Appointment").AppendLine()
                    ' Appointment.ID is cast to varchar(20) so that it can be compared with the
                    ' text DocQualifierID column.
                    .Append("INNER JOIN DocumentLink DL ON DL.DocQualifierID = CAST(Appointment.ID as varchar(20))").AppendLine()
                    .AppendFormat("WHERE Documentlink.DocCatID = {0})", CInt(Doc_Category_Type.Charts)).AppendLine()
                    .Append("AND Documentlink.RemovedFromLive < (SELECT ApptDate FROM Appointment").AppendLine()
                    .Append("INNER JOIN DocumentLink DL ON DL.DocQualifierID = CAST(Appointment.ID as varchar(20))").AppendLine()
                    .AppendFormat("WHERE Documentlink.DocCatID = {0})", CInt(Doc_Category_Type.Charts)).AppendLine()
                    .AppendFormat("AND Documentlink.DocCatID = {0} AND Documentlink.DocQualifierID = '{1}'))", CInt(Doc_Category_Type.Demographics), szSearchstring.nPatientID).AppendLine()
                    ' This condition sits after the closing parenthesis of the grouped OR
                    ' conditions, so it applies to all three sets.
                    .Append("AND RevisionID = 0").AppendLine()
                    Select Case Form_Mode
                        Case = Public_Or_Private_Mode.IsPrivate
                            szSql.Append("AND IsPrivate = 1").AppendLine()
                        Case = Public_Or_Private_Mode.IsPublic
                            szSql.Append("AND IsPrivate = 0").AppendLine()
                        Case = Public_Or_Private_Mode.PublicAndPrivate

                        Case Else
                    End Select

                End With

                GetChartDocumentTable = SQLSelectDT(szSql.ToString, ObjectName, "GetChartDocumentTable")

            ElseIf szSearchstring.nAppointID > 0 Then
                ' Follows the visit branch but links on the Appointments category. It also joins
                ' DocumentXml so the list carries each document's XML text.
                With szSql
                    .Append("SELECT DISTINCT Document.DocID,DocumentLink.DocType,DocumentLink.DocQualifierID,").AppendLine()
                    .Append("DocFilename,DocumentLink.DocName,").AppendLine()
                    .Append("DocDate,DocScanDate,DocNote,Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,").AppendLine()
                    ' The XML column is returned as VARCHAR(MAX) under the name xmlstring for
                    ' callers reading this list.
                    .Append("LastUpdateUser,DocumentLink.DocLedgerPosition,CompanyType,CAST(xmlstring AS VARCHAR(MAX)) as xmlstring,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,").AppendLine()
                    .Append("DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,").AppendLine()
                    .Append("MasterID,RevisionID,OriginalID,DocCurrentUser").AppendLine()
                    .Append("FROM Document Inner Join DocumentLink on Document.DocID = DocumentLink.DocID").AppendLine()
                    .Append("LEFT JOIN DocumentXml ON Document.DocID = DocumentXml.DocID").AppendLine()
                    .Append("LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID").AppendLine()
                    .AppendFormat("WHERE ((DocumentLink.DocQualifierID = '{0}'", szSearchstring.nAppointID).AppendLine()
                    .AppendFormat("AND DocumentLink.DocCatID = {0})", CInt(Doc_Category_Type.Appointments)).AppendLine()
                    .Append("OR (IsLive = 1").AppendLine()
                    .AppendFormat("And DocCatID = {0}", CInt(Doc_Category_Type.Demographics)).AppendLine()
                    .AppendFormat("And DocumentLink.DocQualifierID = '{0}')", szSearchstring.nPatientID)
                    'Only show Demographic documents that were set as live prior to the next appointment and are not removed prior the current appointment.
                    .Append("OR (DocumentLink.SetAsLive > (SELECT ApptDate FROM Appointment").AppendLine()
                    .Append("INNER JOIN DocumentLink DL ON DL.DocQualifierID = CAST(Appointment.ID as varchar(20))").AppendLine()
                    .AppendFormat("WHERE Documentlink.DocCatID = {0})", CInt(Doc_Category_Type.Charts)).AppendLine()
                    .Append("AND Documentlink.RemovedFromLive < (SELECT ApptDate FROM Appointment").AppendLine()
                    .Append("INNER JOIN DocumentLink DL ON DL.DocQualifierID = CAST(Appointment.ID as varchar(20))").AppendLine()
                    .AppendFormat("WHERE Documentlink.DocCatID = {0})", CInt(Doc_Category_Type.Charts)).AppendLine()
                    .AppendFormat("AND Documentlink.DocCatID = {0} AND Documentlink.DocQualifierID = '{1}'))", CInt(Doc_Category_Type.Demographics), szSearchstring.nPatientID).AppendLine()
                    .Append("AND RevisionID = 0").AppendLine()

                End With

                Select Case Form_Mode
                    Case = Public_Or_Private_Mode.IsPrivate
                        szSql.Append("AND IsPrivate = 1").AppendLine()
                    Case = Public_Or_Private_Mode.IsPublic
                        szSql.Append("AND IsPrivate = 0").AppendLine()
                    Case = Public_Or_Private_Mode.PublicAndPrivate

                    Case Else
                End Select

                GetChartDocumentTable = SQLSelectDT(szSql.ToString, ObjectName, "GetChartDocumentTable")
            Else
                ' With no usable key the result is Nothing rather than an empty table, so callers
                ' must test for Nothing before reading rows.
                Return Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Uses the same key order as GetChartDocumentTable, but without DISTINCT or privacy filtering,
    ''' and every branch returns DocumentXml.xmlstring. The branch without a category reads DocName
    ''' and DocLedgerPosition from Document itself rather than from DocumentLink.
    ''' </summary>
    Public Function GetDocumentTable(ByVal szSearchstring As Search_String) As DataTable

        ' Purpose:      Retrieve a given Document record of the Document table
        Try
            If szSearchstring.nDocID > 0 Then
                If szSearchstring.nDocCatID > 0 Then
                    Dim szSQLstring As String

                    ' The document ID is compared as a quoted value in this query, while the
                    ' category ID is compared as a number.
                    szSQLstring = "SELECT Document.DocID,DocumentLink.DocType,DocumentLink.DocQualifierID,Document.DocFilename,DocumentLink.DocName,DocDate,DocScanDate,DocNote,Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,LastUpdateUser,DocumentLink.DocLedgerPosition,CompanyType,DocumentXml.xmlstring,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,DocCurrentUser FROM Document Inner Join DocumentLink on Document.DocID = DocumentLink.DocID LEFT JOIN DocumentXml on Document.DocID = DocumentXml.DocID LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID WHERE DocumentLink.DocID = '" & szSearchstring.nDocID & "' AND DocumentLink.DocCatID = " & szSearchstring.nDocCatID

                    GetDocumentTable = SQLSelectDT(szSQLstring, ObjectName, "GetDocumentTable")

                Else
                    Dim szSQLstring As String

                    szSQLstring = "SELECT Document.DocID,DocName,DocFilename,DocDate,DocScanDate,DocNote,Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,LastUpdateUser,DocLedgerPosition,CompanyType,DocumentXml.xmlstring,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,DocCurrentUser FROM Document LEFT JOIN DocumentXml on Document.DocID = DocumentXml.DocID LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID WHERE Document.DocID = " & szSearchstring.nDocID

                    GetDocumentTable = SQLSelectDT(szSQLstring, ObjectName, "GetDocumentTable")

                End If
            ElseIf szSearchstring.nVisitID > 0 Then
                Dim szSqlString As String

                ' Visit and appointment branches return only documents linked in the matching
                ' category with RevisionID 0. They do not add the live demographic documents that
                ' the chart query adds.
                szSqlString = "SELECT Document.DocID,DocumentLink.DocType,DocumentLink.DocQualifierID,DocFilename,DocumentLink.DocName,DocumentLink.DocLinkID,DocDate,DocScanDate,DocNote,Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,LastUpdateUser,DocumentLink.DocLedgerPosition,CompanyType,DocumentXml.xmlstring,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,DocCurrentUser FROM Document Inner Join DocumentLink on Document.DocID = DocumentLink.DocID LEFT JOIN DocumentXml on Document.DocID = DocumentXml.DocID LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID WHERE DocumentLink.DocQualifierID = '" & szSearchstring.nVisitID & "' AND DocumentLink.DocCatID = " & Doc_Category_Type.Charts & "AND RevisionID = 0"

                GetDocumentTable = SQLSelectDT(szSqlString, ObjectName, "GetDocumentTable")

            ElseIf szSearchstring.nAppointID > 0 Then
                Dim szSqlString As String

                szSqlString = "SELECT Document.DocID,DocumentLink.DocType,DocumentLink.DocQualifierID,DocFilename,DocumentLink.DocName,DocDate,DocScanDate,DocNote,Document.CreatedDate,Document.CreatedUser,Document.LastUpdateDate,LastUpdateUser,DocumentLink.DocLedgerPosition,CompanyType,DocumentXml.xmlstring,DocSourceType,EHRControlID,DocStatus,RequiresApproval,DocArchiveBatch.TargetPath,DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,DocCurrentUser FROM Document Inner Join DocumentLink on Document.DocID = DocumentLink.DocID LEFT JOIN DocumentXml on Document.DocID = DocumentXml.DocID LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID WHERE DocumentLink.DocQualifierID = '" & szSearchstring.nAppointID & "' AND DocumentLink.DocCatID = " & Doc_Category_Type.Appointments & "AND RevisionID = 0"

                GetDocumentTable = SQLSelectDT(szSqlString, ObjectName, "GetDocumentTable")

            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try


    End Function

    '****************************************************
    'PURPOSE:           Retrieve LiveDocument records for a given
    '                   PatientID or VisitID or AppointID
    'DATA INPUT:        A DataTable of all the live documents for a given PatientID etc
    'PARAMETERS:        None
    'NOTES:             Used for forcing the viewing of live demographic documents
    '~~~~~~~~~~        in the document viewer window
    ' GetDocumentTable
    '****************************************************
    Public Function GetLiveDocumentTable(ByVal szSearchstring As Search_String) As DataTable
        Dim szSQLstring As New StringBuilder
        Try

            ' Without a patient ID above 0 no query runs and the function returns Nothing.
            ' Otherwise every column of the joined link, document and archive batch rows is
            ' returned.
            If szSearchstring.nPatientID > 0 Then


                With szSQLstring
                    .Append("SELECT *").AppendLine()
                    .Append("FROM DocumentLink inner join Document on DocumentLink.DocID = Document.DocID").AppendLine()
                    .Append("LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID").AppendLine()
                    .Append("WHERE IsLive = 1").AppendLine()
                    .AppendFormat("And DocCatID = {0}", CInt(Doc_Category_Type.Demographics)).AppendLine()
                    ' The patient ID is compared here without quotes, while the chart queries
                    ' quote it.
                    .AppendFormat("And DocumentLink.DocQualifierID = {0}", szSearchstring.nPatientID)
                    .Append("AND RevisionID = 0").AppendLine()
                End With

                GetLiveDocumentTable = SQLSelectDT(szSQLstring.ToString, ObjectName, "GetLiveDocumentTable")

            Else
                Return Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try


    End Function

    ' GetDocument
    Public Function GetDocument(ByVal DocumentID As Integer) As Boolean

        ' Purpose:      Retrieve a given Document record of the Document table
        Dim szSQLstring As New StringBuilder


        ' Loads one document by ID into the fields. The LEFT JOINs mean a document without XML, a
        ' link or an archive batch still loads. When several links exist, only the first row
        ' returned is used. Returns True after a load, False with cleared fields when no row
        ' exists, and False on an error, when the fields may be partly filled.
        Try

            With szSQLstring

                .Append("SELECT Document.DocID, Document.DocType, Document.DocFilename, Document.DocName, ")
                .Append("Document.DocDate, Document.DocScanDate, Document.DocNote, Document.CreatedDate, Document.CreatedUser, ")
                .Append("Document.LastUpdateDate, Document.LastUpdateUser, Document.DocLedgerPosition, ")
                .Append("Document.CompanyType,Document.EHRControlID,DocArchiveBatch.TargetPath,ArchiveBatchID,")
                .Append("DocumentXml.XmlString,DocumentXml.XmlStringCompressed,DocumentXml.TextEncoding,DocumentXml.CompressedPrefix,DocumentXml.CompressedSuffix,DocumentXml.CompressionEncrypted,DocumentXml.CompressionRatio,").AppendLine()
                .Append("DocumentLink.IsLive, DocumentLink.RemovedFromLive, DocumentLink.SetAsLive,").AppendLine()
                .Append("OriginalID,RevisionID,MasterID,IsPrivate,DocCurrentUser,RequiresApproval").AppendLine()
                .Append("FROM Document ").AppendLine()
                .Append("LEFT JOIN DocumentXml ON Document.DocID = DocumentXml.DocID").AppendLine()
                .Append("LEFT JOIN DocumentLink ON DocumentLink.DocID = Document.DocID").AppendLine()
                .Append("LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID").AppendLine()
                .AppendFormat("WHERE Document.DocID = {0}", DocumentID).AppendLine()

            End With
            Dim dt As DataTable
            Dim dr As DataRow

            ' The query result is disposed in the Finally below whether or not the load succeeds.
            dt = SQLSelectDT(szSQLstring.ToString, ObjectName, "GetDocument")
            Try
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    ' Only the first row is read. Link values such as IsLive come from whichever
                    ' link the server returns first.
                    dr = dt.Rows(0)



                    m_DocumentFields.nDocumentID = CInt(dr("DocID"))
                    ' Val turns an empty or non-numeric value into 0, so a NULL CompanyType loads
                    ' as 0.
                    m_DocumentFields.nCompanyType = Val(dr("CompanyType").ToString)

                    ' Retrieve DocFilename and initialize szDocumentFileName
                    m_DocumentFields.szDocumentFileName = Trim(dr("DocFileName").ToString)
                    m_DocumentFields.szDocumentType = Trim(dr("DocType").ToString)
                    m_DocumentFields.szDocumentName = Trim(dr("DocName").ToString)

                    ' Dates are copied only when they parse. A NULL date leaves the value the
                    ' object already held.
                    If IsDate(dr("DocDate")) Then
                        m_DocumentFields.dtpDocumentDate = CDate(dr("DocDate"))
                    End If
                    If IsDate(dr("DocScanDate")) Then
                        m_DocumentFields.dtpDocumentScanDate = CDate(dr("DocScanDate"))
                    End If
                    m_DocumentFields.szDocumentNote = Trim(dr("DocNote").ToString)
                    m_DocumentFields.nDocumentLedgerPosition = Val(dr("DocLedgerPosition").ToString)

                    If IsDate(dr("LastUpdateDate")) Then
                        m_DocumentFields.szDocumentLastUpdatedDate = CStr(dr("LastUpdateDate"))
                    End If

                    m_DocumentFields.nEHRControlID = Val(dr("EHRControlID").ToString)

                    ' An archived document lives in its batch's TargetPath. Any other document
                    ' falls back to the global image path szGIImagePath.
                    If dr("TargetPath").ToString <> "" Then
                        m_DocumentFields.szDocumentPath = dr("TargetPath").ToString
                    Else
                        m_DocumentFields.szDocumentPath = szGIImagePath
                    End If
                    m_DocumentFields.nArchiveBatchID = Val(dr("ArchiveBatchID").ToString)
                    ' A trailing backslash is ensured here so that DocumentPath & DocumentFilename
                    ' forms a valid path.
                    If Not Right(m_DocumentFields.szDocumentPath, 1) = "\" Then
                        m_DocumentFields.szDocumentPath = m_DocumentFields.szDocumentPath & "\"
                    End If
                    ' Only a value of exactly 1 counts as requiring approval.
                    m_DocumentFields.bRequiresApproval = Val(dr("RequiresApproval").ToString) = 1

                    m_DocumentFields.nOriginalID = Val(dr("OriginalID").ToString)
                    m_DocumentFields.nRevisionID = Val(dr("RevisionID").ToString)
                    m_DocumentFields.nMasterID = Val(dr("MasterID").ToString)
                    ' The XML column goes through FixQuotes on load, so the field holds the
                    ' escaped form the XmlString setter would produce.
                    m_DocumentFields.szXmlString = FixQuotes(dr("XmlString").ToString)
                    m_DocumentFields.nXmlStringCompressed = Val(dr("XmlStringCompressed").ToString)
                    m_DocumentFields.szTextEncoding = dr("TextEncoding").ToString
                    m_DocumentFields.szCompressedPrefix = dr("CompressedPrefix").ToString
                    m_DocumentFields.szCompressedSuffix = dr("CompressedSuffix").ToString
                    m_DocumentFields.nCompressionEncrypted = Val(dr("CompressionEncrypted").ToString)
                    ' Any IsLive value above 0 counts as live. A document with no link loads as
                    ' not live.
                    m_DocumentFields.bIsLive = Val(dr("IsLive").ToString) > 0
                    m_DocumentFields.szRemovedFromLive = dr("RemovedFromLive").ToString
                    m_DocumentFields.szSetAsLive = dr("SetAsLive").ToString

                    ' Three-way mapping: 0 becomes IsPublic, 1 becomes IsPrivate, and anything
                    ' else (for example 2) becomes PublicAndPrivate.
                    Dim nIsPrivate As Double = Val(dr("IsPrivate"))
                    If nIsPrivate = 0 Then
                        m_DocumentFields.nIsPrivate = Public_Or_Private_Mode.IsPublic
                    ElseIf nIsPrivate = 1 Then
                        m_DocumentFields.nIsPrivate = Public_Or_Private_Mode.IsPrivate
                    Else
                        m_DocumentFields.nIsPrivate = Public_Or_Private_Mode.PublicAndPrivate
                    End If
                    m_DocumentFields.szDocumentCurrentUser = dr("DocCurrentUser").ToString
                    Return True
                Else
                    '3/5/09 - Added the following.
                    m_DocumentFields.Clear()
                    ' Clearing on a miss keeps data from a previously loaded document from
                    ' lingering. The calling app's company type is then restored.
                    m_DocumentFields.nCompanyType = nCallingApp
                    Return False
                End If
            Finally
                If Not dt Is Nothing Then
                    dt.Dispose()
                End If
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try


    End Function


    '****************************************************
    'PURPOSE:           Set DocumentFilename
    'DATA INPUT:        String text for the Document name
    'PARAMETERS:        Private Function (String))
    'NOTES:             The set function to set the Document Filename
    '~~~~~~~~~~~        Note:  Filename is "<Type>_<Original Scan Date>_<DocumentID>.extension
    '****************************************************
    ' Get DocumentFilename
    Public Function SetDocumentFilename(ByVal Extension As String, ByVal LocCode As String) As String

        ' Builds "<DocType or UNK>_[LocCode_]<stamp>_<DocumentID>.<ext>", always ending in .gz,
        ' stores it as the file name and returns it. For example, DocType "LAB", LocCode "", ID 42
        ' and Extension ".pdf" give "LAB_<stamp>_42.pdf.gz". Extension "gz" gives
        ' "LAB_<stamp>_42.gz" without a second .gz. The stamp is MMddyyyyhhmmss, where hh is a
        ' 12-hour field.
        Dim szTemp As String = ""

        ' Extension passed with the final extension for the file that will be saved.
        ' Check first if there is an extension passed, and if not, base it on the DocType
        If m_DocumentFields.nCompanyType = Nothing Then

            ' A company type of 0 takes the calling app's value here, although the name below does
            ' not use it.
            m_DocumentFields.nCompanyType = nCallingApp
        End If

        If Not m_DocumentFields.szDocumentType = "" Then
            szTemp = szTemp & m_DocumentFields.szDocumentType & "_"
        Else : szTemp = szTemp & "UNK" & "_"

        End If

        If Not (LocCode = "") Then
            szTemp = szTemp & LocCode & "_"

        End If

        ' The scan date is used only when it parses. Otherwise the current time is stamped, so two
        ' calls a second apart produce different names.
        If IsDate(m_DocumentFields.dtpDocumentScanDate) Then
            szTemp = szTemp & Format(CDate(m_DocumentFields.dtpDocumentScanDate), "MMddyyyyhhmmss") & "_"
        Else : szTemp = szTemp & Format(Now, "MMddyyyyhhmmss") & "_"

        End If

        ' The extension is appended after the ID with every dot removed from it. ".pdf" and "pdf"
        ' both give ".pdf", while "tar.gz" gives ".targz".
        szTemp = szTemp & m_DocumentFields.nDocumentID.ToString

        ' Determine what the File Extension is.

        If Not Extension = "" Then
            ' Use the extension if provided.  Replace any punctuation before adding to the filename.

            szTemp = szTemp & "." & Replace(Extension, ".", "")
        Else
            ' With no extension passed, the current file name's last extension is reused. For
            ' "x.pdf.gz" that is ".gz", so the inner ".pdf" is not carried over. A document with
            ' no file name gets ".txt".
            If Not m_DocumentFields.szDocumentFileName = "" Then


                szTemp = szTemp & Path.GetExtension(m_DocumentFields.szDocumentFileName)
            Else : szTemp = szTemp & ".txt"

            End If
        End If

        ' GetExtension returns only the last extension, and the comparison is case-sensitive. A
        ' name ending ".GZ" does not match, so ".gz" is added after it.
        If Not Path.GetExtension(szTemp) = ".gz" Then
            szTemp = szTemp & ".gz"

        End If

        ' Return the new FileName
        m_DocumentFields.szDocumentFileName = szTemp
        Return szTemp


    End Function


    '****************************************************
    'PURPOSE:           Get Document Filename
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             Return a filename using the definition for 
    '~~~~~~~~~~~        setting filenames for scanned docs.  If nothing
    '                   has been set for an existing Document, then
    '                   read what is there
    '****************************************************
    ' Get DocumentFilename
    Public Function GetDocumentFilename() As String
        ' Returns the file name as saved in the database, not the in-memory field. If several rows
        ' come back, the last one read wins. Returns Nothing when DocumentID is not above 0, and
        ' also when any error occurs, because the empty Catch lets the function end with its
        ' default value.
        Try


            Dim szSql As New StringBuilder
            Dim szDocumentFilename As String = Nothing
            If DocumentID > 0 Then

                With szSql
                    .Append("SELECT DocFileName").AppendLine()
                    .Append("FROM Document").AppendLine()
                    .AppendFormat("WHERE DocID = {0}", DocumentID).AppendLine()
                End With
                Dim dr As DataRow
                Dim dt As DataTable = SQLSelectDT(szSql.ToString, ObjectName, "GetDocumentFilename")
                Try
                    If Not dt Is Nothing Then
                        For Each dr In dt.Rows
                            szDocumentFilename = dr("DocFileName").ToString
                        Next
                    End If
                Finally
                    If Not dt Is Nothing Then
                        dt.Dispose()
                    End If

                End Try
                Return szDocumentFilename
            Else
                Return Nothing
            End If
        Catch ex As Exception

        End Try
    End Function


    '****************************************************
    'PURPOSE:           Rename the Document's filename
    'DATA INPUT:        None
    'PARAMETERS:        BYREF szFileExt - file extension
    '~~~~~~~~~~~        beginning with . Location Code 
    '                   Carried in HeaderFields.szLocationCode
    'NOTES:             Build new filename and rename the 
    '                   file then update the DB
    '****************************************************
    ' Get DocumentFilename
    Public Function ResetDocumentFilename(ByRef szFileExt As String, ByVal LocCode As String) As String
        ' Builds the same name pattern as SetDocumentFilename without forcing .gz. If the result
        ' differs from the current name, it renames the stored file and saves the new name through
        ' UpdateDocument. Returns the new name on success or when no rename was needed, and ""
        ' when the rename or the database update fails. After a failed update the file is renamed
        ' back and the old name restored, keeping file and row in step.
        Dim sztemp As String = ""
        Dim szOriginalFileName As String = ""


        If Not m_DocumentFields.szDocumentType = "" Then
            sztemp = sztemp & m_DocumentFields.szDocumentType & "_"
        Else
            sztemp = sztemp & "UNK" & "_"

        End If

        If Not (LocCode = "") Then
            sztemp = sztemp & LocCode & "_"

        End If
        If IsDate(m_DocumentFields.dtpDocumentScanDate) Then
            sztemp = sztemp & Format(CDate(m_DocumentFields.dtpDocumentScanDate), "MMddyyyyhhmmss") & "_"
        Else
            sztemp = sztemp & Format(Now, "MMddyyyyhhmmss") & "_"
        End If


        sztemp = sztemp & m_DocumentFields.nDocumentID.ToString

        ' Determine what the File Extension is.

        If Not (szFileExt = "") Then
            ' Use the extension if provided.  Replace any punctuation before adding to the filename.

            sztemp = sztemp & "." & Replace(szFileExt, ".", "")
        ElseIf Not m_DocumentFields.szDocumentFileName = "" Then
            ' A compressed name keeps both extensions. For "LAB_x_7.pdf.gz", the part before the
            ' last dot gives ".pdf" and the full name gives ".gz", so the new name ends
            ' "_42.pdf.gz".
            If Path.GetExtension(m_DocumentFields.szDocumentFileName) = ".gz" Then
                Dim szReturn As String = m_DocumentFields.szDocumentFileName.Substring(0, m_DocumentFields.szDocumentFileName.LastIndexOf("."))
                szReturn = Path.GetExtension(szReturn)
                sztemp = sztemp & szReturn & Path.GetExtension(m_DocumentFields.szDocumentFileName)
            Else
                sztemp = sztemp & Path.GetExtension(m_DocumentFields.szDocumentFileName)

            End If
        Else
            ' Used when no extension is passed and the document has no current file name.
            sztemp = sztemp & ".txt"
        End If

        ' When the names are identical, both the file rename and the database update are skipped,
        ' and the unchanged name is returned.
        If Not sztemp = m_DocumentFields.szDocumentFileName Then

            ' save off the original DB filename
            szOriginalFileName = m_DocumentFields.szDocumentFileName

            ' rename the file in the ImageStore
            If bGIUseWebService Then
                Dim i As Integer = 0

                ' At most two attempts are made. After the first failed reply the cached token is
                ' blanked so GetPelmeNixToken creates a new one. After the second, the loop exits
                ' and "" is returned.
                Do
                    GetPelmeNixToken()
                    ' The service's reply is a string that the If below converts to Boolean, so it
                    ' must be convertible, such as "True" or "False".
                    Dim szResult As String = gPelmeNixService.RenameDocument(szGPelmenixToken, m_DocumentFields.szDocumentPath & m_DocumentFields.szDocumentFileName, m_DocumentFields.szDocumentPath & sztemp)

                    ' update the DB with the new filename
                    If szResult Then
                        m_DocumentFields.szDocumentFileName = sztemp
                        ' UpdateDocument writes every Document column from the fields, not just
                        ' DocFileName, so any other unsaved property changes are saved at the same
                        ' time.
                        If UpdateDocument() Then

                            Return sztemp

                        Else
                            ' rename the file in the ImageStore
                            Call gPelmeNixService.RenameDocument(szGPelmenixToken, m_DocumentFields.szDocumentPath & sztemp, m_DocumentFields.szDocumentPath & szOriginalFileName)

                            ' 12/3/07 if the DB update fails, the no need to restore the filename in the data table
                            m_DocumentFields.szDocumentFileName = szOriginalFileName
                            Return ""
                        End If

                    End If
                    ' The counter allows one retry. On the second failure the loop exits, falling
                    ' through to the empty return below.
                    If i < 1 Then
                        i += 1
                        szGPelmenixToken = ""

                    Else

                        Exit Do

                    End If

                Loop

                Return ""

            Else
                Try
                    ' File.Move throws when the target already exists or the source is missing.
                    ' The Catch then restores the old name and returns "".
                    Call System.IO.File.Move(m_DocumentFields.szDocumentPath & m_DocumentFields.szDocumentFileName, m_DocumentFields.szDocumentPath & sztemp)

                    ' update the DB with the new filename
                    m_DocumentFields.szDocumentFileName = sztemp
                    ' If saving the new name fails, the file is moved back so the name on disk and
                    ' the name in the database stay the same.
                    If UpdateDocument() Then

                        Return sztemp

                    Else
                        '9/9/09
                        Call System.IO.File.Move(m_DocumentFields.szDocumentPath & sztemp, m_DocumentFields.szDocumentPath & szOriginalFileName)

                        '12/3/07
                        m_DocumentFields.szDocumentFileName = szOriginalFileName
                        Return ""
                    End If
                Catch ex As Exception
                    '9/9/09
                    m_DocumentFields.szDocumentFileName = szOriginalFileName
                    Return ""
                End Try
            End If


        Else
            Return sztemp
        End If


    End Function


    '****************************************************
    'PURPOSE:           Get Document Filename
    'DATA INPUT:        None
    'PARAMETERS:        BYREF szFileExt - file extension
    '~~~~~~~~~~        beginning with . Location Code 
    '                   Carried in HeaderFields.szLocationCode
    'NOTES:             Return a filename using the definition for 
    '~~~~~~~~~~~        setting filenames for scanned docs.  If nothing
    '                   has been set for an existing Document, then
    '                   read what is there
    '****************************************************
    Public Function GetDocumentFilename(ByRef szFileExt As String, ByVal LocCode As String) As String
        ' Get DocumentFilename
        Dim szNewDocFilename, szDocumentPart As String
        ' Only builds and returns a name; it neither stores the name nor touches any file. The
        ' order is DocType_LocCode_DocumentID_stamp followed by szFileExt exactly as passed, so
        ' the caller supplies the dot. For example, "LAB", LocCode "01", ID 42, no parseable scan
        ' date and ".pdf" give "LAB_01_42_.pdf". An empty LocCode still leaves its underscore, as
        ' in "LAB__42_.pdf".
        Try
            szNewDocFilename = Nothing

            ' Descriminate between the different formats to return

            If Not DocumentType = "" Then
                ' file name = <DocType><LocCode>_<DocID>_<ScanDate>.<szFileExt>
                ' <szFileExt> comes into the routine.  It may or may not have a .
                ' If not, it will be added in the final return statement
                ' 5/22/08 - The order of the file name was changed to <DocType>_<LocCode>_<DocID>_<ScanDate>.<szFileExt>
                szDocumentPart = ""
                If IsDate(m_DocumentFields.dtpDocumentScanDate) Then
                    szDocumentPart = Format(CDate(m_DocumentFields.dtpDocumentScanDate), "MMddyyyyhhmmss")
                Else
                    szDocumentPart = ""
                End If

                ' Without a DocType, the other branch uses "UNK" and today's date in MMddyyyy form
                ' in place of the scan stamp.
                szNewDocFilename = m_DocumentFields.szDocumentType & "_" & LocCode & "_" & m_DocumentFields.nDocumentID & "_" & szDocumentPart & szFileExt
            Else
                ' file name = UNK<LocCode>_<DocID>_<ScanDate.<szFileExt>
                ' If the file type is unknown simply reverse the parms to <LocCode>_<DocID>_<ScanDate>.<szFileExt>
                ' <szFileExt> comes into the routine.  It may or may not have a .
                ' If not, it will be added in the final return statement
                ' No ScanDate in this case because that also establishes DocType.

                szNewDocFilename = "UNK_" & LocCode & "_" & m_DocumentFields.nDocumentID & "_" & Format(Now(), "MMddyyyy") & szFileExt
            End If

            Return szNewDocFilename
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try


    End Function
#End Region


    '****************************************************
    'PURPOSE:           Check image doesn't exceed size specified in preferences
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (szFileNamePath)
    'NOTES:             Can return true or false
    '~~~~~~~~~~
    '****************************************************
    Public Function CheckImageSize(ByVal szFileNamePath As String) As Boolean
        ' Returns True when the file is smaller than the CardScanSize preference, which is
        ' compared in kilobytes (length / 1024). A 300 KB file against a limit of 250 gives False,
        ' and a 200 KB file gives True. With no preference row the limit stays 0 and every file
        ' gives False. Errors are displayed and the function then returns False.
        Dim szSQLstring As String = ""
        Dim dtRead As New DataTable
        Dim nCardScanSize As Integer = 0
        Using sc As New SqlClient.SqlConnection(gszConnectionstring)


            Try
                sc.Open()

                szSQLstring = "Select CardScanSize From Preferences"
                Dim scm As New SqlClient.SqlCommand(szSQLstring, sc)
                Dim sdc As New SqlClient.SqlDataAdapter

                sdc.SelectCommand = scm
                sdc.Fill(dtRead)

                For Each dr As DataRow In dtRead.Rows
                    ' Appending "" turns a NULL preference into an empty string, so Val returns 0.
                    ' With several rows, the last one wins.
                    nCardScanSize = Val(dr("CardScanSize") & "")
                Next
                '****************
                'create reference to the file
                '****************
                Dim ofile As System.IO.FileInfo
                ofile = My.Computer.FileSystem.GetFileInfo(szFileNamePath)
                ' The "/" operator divides as floating point, so a file of 250.5 KB is compared at
                ' that exact size against the limit.
                If ofile.Length / 1024 >= nCardScanSize Then
                    CheckImageSize = False
                Else
                    CheckImageSize = True
                End If
            Catch ex As Exception
                DisplayError(ex, "Loc1", szSQLstring)
                Exit Function
            Finally
                sc.Close()
                sc.Dispose()
                dtRead.Dispose()
            End Try
        End Using

    End Function

    '****************************************************
    'PURPOSE:           Get File Exist
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (FileName/Path (String)
    'NOTES:             Returns TRUE if the File Exist and FALSE if it does not
    '~~~~~~~~~~
    '****************************************************
    Public Function GetFileExist(ByRef FileName As String, ByRef Path As String) As Boolean

        ' Path and FileName are joined with no separator added, so Path must end with a backslash,
        ' as DocumentPath does.
        Try
            'first initialize the function to False
            GetFileExist = False

            'now check if the file exist
            If System.IO.File.Exists(Path & FileName) Then
                GetFileExist = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            GetFileExist = False
        End Try

    End Function

    Public Function GetLinkedDocuments(ByVal nDocID As Integer) As DataTable
        Dim szSql As New StringBuilder

        Try


            ' Returns one row per link of the document. The inner join to DocumentType drops links
            ' whose DocType has no matching DocCode. Name is an empty placeholder column for
            ' callers to fill in.
            With szSql
                .Append("SELECT DocumentLink.DocQualifierID,DocID,DocLinkID,'' as Name,")
                .Append("DocCatID, DocIcon")
                .Append(" FROM DocumentLink INNER JOIN DocumentType")
                .Append(" on DocumentLink.DocType = DocumentType.DocCode")
                .AppendFormat(" WHERE DocID = {0}", nDocID)
            End With

            GetLinkedDocuments = SQLSelectDT(szSql.ToString, ObjectName, "GetLinkedDocuments")

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function


    '****************************************************
    'PURPOSE:           Get Annotation
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             Retireves the XML string to draw images on top of the document.
    '~~~~~~~~~~~        Used primarily for FAXIN and SCAN document types but can be used
    '                   with any document type
    '****************************************************
    ' GetAnnotation
    Public Function GetAnnotation(ByRef PageNumber As Integer) As String
        ' Reads the annotation XML for this document and the given page. If several rows match,
        ' the last one read is kept. It is unwrapped with the same utf-8 <COMPRESSED> form that
        ' SaveAnnotationFile and UpdateAnnotationFile store.
        Dim szAnnotateXML As String = Nothing
        Dim szSql As New StringBuilder

        Try
            With szSql
                .Append("SELECT AnnotateXML").AppendLine()
                .Append("FROM DocumentAnnotation").AppendLine()
                .AppendFormat("WHERE DocID = {0}", DocumentID).AppendLine()
                .AppendFormat("AND PageNumber = {0}", PageNumber).AppendLine()
            End With
            Dim dr As DataRow
            Dim dt As DataTable = SQLSelectDT(szSql.ToString, ObjectName, "GetAnnotation")
            Try
                ' With no matching row szAnnotateXML stays Nothing, and the empty-string result
                ' then depends on the wrapper reporting no uncompressed content.
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        szAnnotateXML = dr("AnnotateXML").ToString
                    Next
                End If
            Finally
                If Not dt Is Nothing Then
                    dt.Dispose()
                End If
            End Try
            Dim CompressedString As New ObteRa.comClsCompressedString(System.Text.Encoding.GetEncoding("utf-8"))
            CompressedString.PrefixForCompressedString = "<COMPRESSED>"
            CompressedString.SuffixForCompressedString = "</COMPRESSED>"
            CompressedString.Compressed = szAnnotateXML

            ' A reported size of zero returns "". Any exception in this method also returns "".
            If CompressedString.UnCompressed_Size > 0 Then
                szAnnotateXML = CompressedString.UnCompressed
            Else
                szAnnotateXML = ""
            End If

            Return szAnnotateXML
        Catch
            Return ""
        End Try

    End Function


#Region "Update Document Methods"

    Public Function UpdateDocument() As Boolean

        ' Writes every Document column from the fields for DocumentID, then keeps DocumentXml in
        ' step by updating its row or inserting one if it is missing. Returns True only when the
        ' Document update reports exactly one row. The outcome of the XML step does not affect the
        ' result, and an exception gives False.
        Dim szSql As New StringBuilder

        Try
            ' edited 11/14/2012 added where clause to documentxml update to change issue with %' if in string.
            With szSql
                .Append("UPDATE Document SET ").AppendLine()
                .AppendFormat("DocName = '{0}', ", FixQuotes(m_DocumentFields.szDocumentName)).AppendLine()
                .AppendFormat("DocFileName = '{0}', ", FixQuotes(m_DocumentFields.szDocumentFileName)).AppendLine()
                .AppendFormat("DocType = '{0}', ", FixQuotes(m_DocumentFields.szDocumentType)).AppendLine()
                ' An empty date is left out of the SET list so the stored date is kept. Any
                ' non-empty text is sent as is, for the server to interpret.
                If m_DocumentFields.dtpDocumentDate <> "" Then
                    .AppendFormat("DocDate = '{0}', ", FixQuotes(m_DocumentFields.dtpDocumentDate)).AppendLine()
                End If
                If m_DocumentFields.dtpDocumentScanDate <> "" Then
                    .AppendFormat("DocScanDate = '{0}', ", FixQuotes(m_DocumentFields.dtpDocumentScanDate)).AppendLine()
                End If
                .AppendFormat("DocNote = '{0}', ", FixQuotes(m_DocumentFields.szDocumentNote)).AppendLine()
                .Append("LastUpdateDate = GETDATE(), ").AppendLine()
                .AppendFormat("LastUpdateUser = '{0}', ", gszUserID).AppendLine()
                ' Concatenating "" and applying Val turns the value into a plain number for the
                ' SQL text, giving 0 for anything non-numeric.
                .AppendFormat("DocLedgerPosition = {0}, ", Val(m_DocumentFields.nDocumentLedgerPosition & "")).AppendLine()
                .AppendFormat("DocStatus = '{0}', ", FixQuotes(m_DocumentFields.szDocumentStatus)).AppendLine()
                .AppendFormat("DocCurrentUser = '{0}', ", FixQuotes(m_DocumentFields.szDocumentCurrentUser)).AppendLine()
                .AppendFormat("DocCategory = {0}, ", m_DocumentFields.nDocumentCategory).AppendLine()
                .AppendFormat("Category = {0}, ", m_DocumentFields.nCategory).AppendLine()
                .AppendFormat("EHRControlID = {0}, ", m_DocumentFields.nEHRControlID).AppendLine()
                .AppendFormat("ArchiveBatchID = {0}, ", m_DocumentFields.nArchiveBatchID).AppendLine()
                .Append("Linked = 1,").AppendLine()
                ' Uses the same mapping as InsertDocument: only IsPublic stores 0, and every other
                ' value stores 1.
                Select Case m_DocumentFields.nIsPrivate
                    Case = Public_Or_Private_Mode.IsPrivate
                        .Append("IsPrivate = 1").AppendLine()
                    Case = Public_Or_Private_Mode.IsPublic
                        .Append("IsPrivate = 0").AppendLine()
                    Case Else
                        .Append("IsPrivate = 1").AppendLine()
                End Select
                .AppendFormat(" WHERE DocID = {0}", m_DocumentFields.nDocumentID)
            End With
            ' Only when exactly one Document row was updated does the method go on to the XML row.
            If SQLUpdate(szSql.ToString, "Document", FixQuotes(m_DocumentFields.szDocumentName), m_DocumentFields.nDocumentID, 0, ObjectName, "UpdateDocument") = 1 Then
                ' When szXmlString is empty, DocumentXml is left untouched. An empty value in
                ' memory therefore does not remove XML that is already stored.
                If m_DocumentFields.szXmlString.Length > 0 Then
                    szSql = New StringBuilder
                    With szSql
                        .Append("Select DocID From DocumentXml").AppendLine()
                        .AppendFormat("WHERE DocID = {0}", m_DocumentFields.nDocumentID).AppendLine()
                    End With
                    ' Checking for an existing row first keeps a second DocumentXml row from being
                    ' inserted for the same DocID.
                    Dim dt As DataTable = SQLSelectDT(szSql.ToString, ObjectName, "UpdateDocument")
                    Try
                        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                            szSql = New StringBuilder
                            With szSql
                                .Append("UPDATE DocumentXml SET ").AppendLine()
                                .AppendFormat("XmlString = '{0}', ", m_DocumentFields.szXmlString).AppendLine()
                                .AppendFormat("XmlStringCompressed = {0},", m_DocumentFields.nXmlStringCompressed).AppendLine()
                                .AppendFormat("TextEncoding = '{0}',", FixQuotes(m_DocumentFields.szTextEncoding)).AppendLine()
                                .AppendFormat("CompressedPrefix = '{0}',", FixQuotes(m_DocumentFields.szCompressedPrefix)).AppendLine()
                                .AppendFormat("CompressedSuffix = '{0}',", FixQuotes(m_DocumentFields.szCompressedSuffix)).AppendLine()
                                .AppendFormat("CompressionEncrypted = {0},", m_DocumentFields.nCompressionEncrypted).AppendLine()
                                .AppendFormat("CompressionRatio = '{0}'", FixQuotes(m_DocumentFields.szCompressionRatio)).AppendLine()
                                .AppendFormat(" WHERE DocID = {0}", m_DocumentFields.nDocumentID)
                            End With
                            Call SQLUpdate(szSql.ToString, "DocumentXml", FixQuotes(m_DocumentFields.szDocumentName), m_DocumentFields.nDocumentID, 0, ObjectName, "UpdateDocumentXml")

                        Else
                            szSql = New StringBuilder
                            With szSql
                                .Append("INSERT INTO DocumentXml").AppendLine()
                                .Append("(DocID,XmlString,XmlStringCompressed,TextEncoding,CompressedPrefix,CompressedSuffix,CompressionEncrypted, CompressionRatio)").AppendLine()
                                .Append(" VALUES (").AppendLine()
                                .AppendFormat("{0}, ", m_DocumentFields.nDocumentID).AppendLine()
                                .AppendFormat("'{0}', ", m_DocumentFields.szXmlString).AppendLine()
                                .AppendFormat("{0},", m_DocumentFields.nXmlStringCompressed).AppendLine()
                                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szTextEncoding)).AppendLine()
                                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szCompressedPrefix)).AppendLine()
                                .AppendFormat("'{0}', ", FixQuotes(m_DocumentFields.szCompressedSuffix)).AppendLine()
                                .AppendFormat("{0},", m_DocumentFields.nCompressionEncrypted).AppendLine()
                                .AppendFormat("'{0}')", FixQuotes(m_DocumentFields.szCompressionRatio)).AppendLine()
                            End With

                            ' This insert is logged under the name "InsertDocument", the same
                            ' label InsertDocument uses.
                            Call SQLInsert(szSql.ToString, m_DocumentFields.nDocumentID, "DocumentXml", m_DocumentFields.szDocumentFileName, 0, ObjectName, "InsertDocument")
                        End If
                    Finally
                        If Not dt Is Nothing Then
                            dt.Dispose()
                        End If
                    End Try

                End If
                Return True
            Else
                Return False

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    '****************************************************
    'PURPOSE:           Update Document Filename
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             This only updates the filename and path on the DB
    '~~~~~~~~~~~        It does not rename the actual file!!!
    '****************************************************
    Public Function UpdateDocumentFilename() As Boolean
        Dim szSql As New StringBuilder

        Try
            ' Writes only DocFileName, from the in-memory DocumentFilename, and does not rename
            ' any file. With DocumentID not above 0, nothing runs and the function returns False,
            ' its default. Otherwise it returns True only when exactly one row is reported.
            If DocumentID > 0 Then


                With szSql
                    .Append("UPDATE Document SET ")

                    .AppendFormat("DocFileName = '{0}'", FixQuotes(DocumentFilename))

                    .AppendFormat(" WHERE DocID = {0}", DocumentID)
                End With

                If SQLUpdate(szSql.ToString, "Document", FixQuotes(DocumentName), DocumentID, 0, ObjectName, "UpdateDocument") = 1 Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    '****************************************************
    'PURPOSE:           Retrieve Document
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             Retrieves the Document blob from the Store
    '~~~~~~~~~~~        ByRef is the destination file name
    '****************************************************
    Public Function RetrieveImageFromImageStore(ByRef TargetFileName As String) As Boolean
        ' Copies this document's stored file to TargetFileName, through the web service or by
        ' direct file copy. Returns True once the target has been written. Returns False when the
        ' service replies with nothing twice, the content is empty, the source file is missing, or
        ' an error occurs.
        Try
            Dim szSourceFileName, szReturn As String
            Dim bUseWebService As Boolean = bGIUseWebService

            ' A DocumentFilename containing a drive separator ":\" or a UNC double backslash is
            ' treated as a complete path. It is always read directly from disk, even when the web
            ' service is configured.
            szSourceFileName = Nothing

            '9/22/09
            If DocumentFilename.Contains(":\") Then
                szSourceFileName = DocumentFilename
                bUseWebService = False
            ElseIf DocumentFilename.Contains("\\") Then
                szSourceFileName = DocumentFilename
                bUseWebService = False
            Else
                szSourceFileName = DocumentPath & DocumentFilename

            End If

            If bUseWebService Then

                Dim i As Integer = 0

                ' Retries once with a fresh token when the reply is Nothing, as the other service
                ' calls in this class do.
                Do

                    GetPelmeNixToken()
                    ' The service receives the full path built above as the document to read.
                    szReturn = gPelmeNixService.GetDocumentImageFromFile(szGPelmenixToken, szSourceFileName)

                    If szReturn Is Nothing Then
                        If i < 1 Then
                            i += 1
                            szGPelmenixToken = ""
                        Else
                            Return False
                        End If
                    Else
                        Exit Do
                    End If

                Loop

                ' The reply is wrapped with utf-8 <COMPRESSED> markers; once unwrapped it is
                ' Base64 text of the file's bytes. An empty reply skips this block, and the
                ' function returns False, its default.
                If szReturn.Length > 0 Then
                    Dim msReturn As New System.IO.MemoryStream
                    Dim CompressedString As New ObteRa.comClsCompressedString(System.Text.Encoding.GetEncoding("utf-8"))
                    CompressedString.PrefixForCompressedString = "<COMPRESSED>"
                    CompressedString.SuffixForCompressedString = "</COMPRESSED>"
                    CompressedString.Compressed = szReturn
                    If CompressedString.UnCompressed_Size > 0 Then
                        Dim StringToByte() As Byte
                        StringToByte = Convert.FromBase64String(CompressedString.UnCompressed)
                        msReturn.Write(StringToByte, 0, StringToByte.Length)
                        '6/21/10 - If file doesn't properly save, will put program in endless loop trying to lock file when used in clsdoccontrol.UploadDocuments
                        Using fs As System.IO.FileStream = System.IO.File.Create(TargetFileName)
                            ' File.Create replaces any existing target file, so no separate delete
                            ' is needed in this branch.
                            msReturn.WriteTo(fs)
                            fs.Flush()
                        End Using

                        Return True
                    Else
                        Return False
                    End If

                End If

            Else

                Try

                    ' The target is deleted first because File.Copy without the overwrite flag
                    ' throws when the target already exists.
                    If System.IO.File.Exists(TargetFileName) Then
                        LogMessage("DEBUG", "Document", CStr(DocumentID), "Target File: " & TargetFileName & " deleted in order to copy image from store. Index 1", gszUserID, 0)
                        System.IO.File.Delete(TargetFileName)
                    End If
                    If System.IO.File.Exists(szSourceFileName) Then
                        System.IO.File.Copy(szSourceFileName, TargetFileName)
                        LogMessage("DEBUG", "Document", CStr(DocumentID), "File: " & szSourceFileName & " successfully copied to: " & TargetFileName & " Index 1", gszUserID, 0)
                        Return True
                    Else
                        LogMessage("DEBUG", "Document", CStr(DocumentID), "File: " & szSourceFileName & " does not exist so it can't be copied. Index 1", gszUserID, 0)
                        Return False
                    End If

                Catch ex As Exception
                    Return False
                End Try

            End If


        Catch ex As Exception
            ' Errors outside the inner handlers are displayed, and the function then returns False
            ' by default.
            DisplayError(ex, "", "")
        End Try

    End Function


    '****************************************************
    'PURPOSE:           Retrieve Document and apply specified style
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             Retrieves a Document blob either XML or XML which requires a style to be applied
    '~~~~~~~~~~~        The Current style is based on the DocSourceType value of
    '                   the document which can have a value of 5 in which case
    '                   the document is created using method 5 in the transform
    '                   class and that class will call this class.
    '                   
    '                   PROCESS
    '                   1)     All documents with a docname with ".XML" extemnsion have to use an XSL to generate HTML. To determine which XSL, we retrieve the DocSourceType value of the document and select the XSL as follows.
    '                   2)     DocumentSourceType of <5> are converted using the XSL file records with a <methodused> = <5>
    '                   Retrieve the XSL file
    '                   Get the temp file to hold the data
    '                   Retrieve the XML document with a loop
    '                   Pass the XML doc and XSL to CreateHTMLfromXML
    '                   Temporarily store the HTML
    '                   Copy to the final destination
    '                   Delete the temp files
    '****************************************************
    Public Function RetrieveImageFromImageStore(ByRef TargetFileName As String, ByVal MergeWithXSL As Boolean) As Boolean
        ' For a document whose DocumentName contains ".xml", with MergeWithXSL set, the XML is
        ' transformed to HTML using the 'Exam Document' stylesheet, and the HTML is written to
        ' TargetFileName. In every other case the stored file is copied as it is. Unlike the
        ' one-argument overload, this one locates the file by DocumentName, not DocumentFilename.
        Try
            ' Note: If the entry is to be stored within the DB, then the readonly
            '       command to obtain the bytes is to be used, not this one
            Dim szSourceFileName As String

            szSourceFileName = Nothing

            ' Summary:  get the document type
            '           if DocumentType = 5 then reconstruct
            If InStr(DocumentName.ToLower, ".xml") And MergeWithXSL Then

                ' InStr returns a position, and And with the Boolean is bitwise (True is -1), so
                ' the test holds exactly when ".xml" occurs and MergeWithXSL is True. Lower-casing
                ' the name lets ".XML" match too.
                Dim dr As DataRow

                Dim szXslString As String = Nothing

                Dim sqlSelect As String = "SELECT XSLtext FROM CompanyStylesheets WHERE StylesheetName = 'Exam Document'"

                ' If several stylesheet rows match, the last one wins. Doubled single quotes in
                ' the stored XSL are turned into double quotes before it is used.
                For Each dr In SQLSelectDT(sqlSelect, ObjectName, "RetrieveImageFromImageStore").Rows
                    szXslString = dr("XSLtext")
                    szXslString = szXslString.Replace("''", """")
                Next

                Dim szTempFileName As String = GetTempFileName()

                Dim szHtml As String = Nothing

                If bGIUseWebService Then

                    ' Here, the file has to be retrieved from the doc store
                    ' The output received from the call is an XML string which the
                    ' function will first build into a temporary file here

                    ' This is the call to get the bytestream and store it in the document Xml
                    ' GPelmeNixService will then be used to retieve the information and store it
                    Dim i As Integer = 0
                    Dim szXMLEncoded As String

                    Do
                        GetPelmeNixToken()
                        ' The document is requested by DocumentPath & DocumentName here, while the
                        ' non-XSL branch below passes DocumentName alone.
                        szXMLEncoded = gPelmeNixService.GetDocumentImageFromFile(szGPelmenixToken, DocumentPath & DocumentName)


                        ' Now test on return.  If xmlstoreddoc contains anything other than
                        ' Null then reconstruct the byte()

                        If szXMLEncoded Is Nothing Then
                            If i < 1 Then
                                i += 1
                                szGPelmenixToken = ""
                            Else
                                Return False
                            End If
                        Else
                            Exit Do
                        End If

                    Loop

                    If szXMLEncoded.Length > 0 Then
                        Dim msitemBlob As New System.IO.MemoryStream
                        Dim StringToByte() As Byte
                        ' Unlike the one-argument overload, the reply is unwrapped with
                        ' comClsCompression.DecompressXml and then Base64-decoded into the XML
                        ' bytes written to the temp file.
                        StringToByte = Convert.FromBase64String(New comClsCompression().DecompressXml(szXMLEncoded))
                        msitemBlob.Write(StringToByte, 0, StringToByte.Length)
                        'Write the results as XML to a temp file
                        '6/21/10 - If file doesn't properly save, will put program in endless loop trying to lock file when used in clsdoccontrol.UploadDocuments
                        Dim fs As System.IO.FileStream = System.IO.File.OpenWrite(szTempFileName)
                        msitemBlob.WriteTo(fs)
                        fs.Flush()
                        fs.Close()
                        'Transform it
                        szHtml = CreateHtmlFromXML(New System.IO.StreamReader(szTempFileName), szXslString)

                    End If



                Else
                    'Transform it

                    szHtml = CreateHtmlFromXML(New System.IO.StreamReader(DocumentPath & DocumentName), szXslString)

                End If

                ' An empty reply leaves szHtml as Nothing, which VB compares equal to "", so the
                ' function returns False. Otherwise the HTML is written as Unicode to a temporary
                ' .htm file and copied over any existing target.
                If Not szHtml = "" Then

                    Dim szEnriched As String = GetTempFileName(".htm")

                    'write it to a file from the Document record
                    Dim sw As New System.IO.StreamWriter(szEnriched, False, Encoding.Unicode)

                    sw.Write(szHtml)
                    sw.Close()

                    szSourceFileName = szEnriched

                    System.IO.File.Copy(szEnriched, TargetFileName, True)

                    RetrieveImageFromImageStore = True

                Else

                    RetrieveImageFromImageStore = False
                End If

            Else

                ' The XSL step is skipped when the name has no ".xml" or merging was not
                ' requested.
                szSourceFileName = DocumentPath & DocumentName

                If bGIUseWebService Then

                    ' Here, the file has to be retrieved from the doc store
                    ' The output received from the call is an XML string which the
                    ' function will first build into a temporary file here

                    ' This is the call to get the bytestream and store it in the document Xml
                    ' GPelmeNixService will then be used to retieve the information and store it
                    Dim i As Integer = 0
                    Dim szReturn As String

                    Do


                        GetPelmeNixToken()
                        ' Retries once on a Nothing reply, then returns False.
                        szReturn = gPelmeNixService.GetDocumentImageFromFile(szGPelmenixToken, DocumentName)

                        If szReturn Is Nothing Then
                            If i < 1 Then
                                i += 1
                                szGPelmenixToken = ""
                            Else
                                Return False
                            End If
                        Else
                            Exit Do
                        End If

                    Loop


                    ' An empty reply writes nothing, and the function returns False, its default.
                    If szReturn.Length > 0 Then

                        Dim msReturn As New System.IO.MemoryStream

                        Dim StringToByte() As Byte
                        StringToByte = Convert.FromBase64String(New comClsCompression().DecompressXml(szReturn))
                        msReturn.Write(StringToByte, 0, StringToByte.Length)
                        '6/21/10 - If file doesn't properly save, will put program in endless loop trying to lock file when used in clsdoccontrol.UploadDocuments
                        Using fs As System.IO.FileStream = System.IO.File.Create(TargetFileName)
                            msReturn.WriteTo(fs)
                            fs.Flush()
                        End Using
                        RetrieveImageFromImageStore = True

                    End If

                Else

                    Try
                        ' File.Copy without the overwrite flag throws when the target exists, so a
                        ' leftover target file makes this return False.
                        System.IO.File.Copy(szSourceFileName, TargetFileName)
                        RetrieveImageFromImageStore = True
                    Catch ex As Exception
                        RetrieveImageFromImageStore = False
                    End Try


                End If

            End If
        Catch ex As Exception
            RetrieveImageFromImageStore = False
        End Try

    End Function


    '****************************************************
    'PURPOSE:           Save Document to Image Store
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (ByRef String)
    'NOTES:             Save the Document File
    '~~~~~~~~~~~        FileNamePath string to the Document Store
    '                   Or to the DB Blob
    '                   Return the Entry FileName as the value
    '****************************************************
    Public Function SaveImageToImageStore(ByRef TargetFilename As String, ByRef XmlString As StringBuilder) As String
        ' Writes the XML text to a Unicode temp file, gzips it when TargetFilename contains ".gz",
        ' and stores the result under TargetFilename, either through the web service or by copying
        ' into DocumentPath. Returns TargetFilename after a store and "" after a configuration,
        ' save or copy failure. szGIImagePath must be set even for local saves, because it is
        ' checked first.
        Try
            SaveImageToImageStore = ""

            ' Here the file will be the contents of the XML doc
            ' Take the Xml document string and store as a temp file
            ' Create the txt file to store the XML in

            ' Create an XML file in the temp folder
            'New line inserted 9/15/05
            If szGIImagePath = "" Then
                ' The function leaves with "", the value set above, without writing any file.
                Call MsgBox("Configuration for Documents storage is incorrect.  Please review the Preferences setting for the Documents imaging setup!")
                Exit Function
            End If

            Dim szTempFileName As String = GetTempFileName()
            Dim sw As New System.IO.StreamWriter(szTempFileName, False, System.Text.Encoding.Unicode)


            sw.Write(XmlString.ToString)

            sw.Close()

            ' InStr matches ".gz" anywhere in the name. The file produced by CompressFile then
            ' replaces the temp file as the source to store.
            If InStr(TargetFilename, ".gz") Then
                Dim inFile As New System.IO.FileInfo(szTempFileName)
                Dim inComp As New comClsCompression()
                Dim outFile As String = inComp.CompressFile(inFile, Nothing)

                szTempFileName = outFile
            End If

            If bGIUseWebService Then

                Dim szBase64 As String = Nothing

                ' The whole file is read into memory and sent as a single Base64 string.
                szBase64 = System.Convert.ToBase64String(IO.File.ReadAllBytes(szTempFileName))

                Dim i As Integer = 0

                Dim szreturn As String

                Do

                    GetPelmeNixToken()
                    ' Web service saves go to szGIImagePath plus the target name, while local
                    ' saves go to DocumentPath.
                    szreturn = gPelmeNixService.SaveDocumentImageToStore(szGPelmenixToken, szBase64, szGIImagePath & TargetFilename)
                    ' Only a reply equal to "false", in any case, counts as a failure. After two
                    ' such replies the user is told and "" is returned.
                    If szreturn.ToLower = "false" Then
                        If i < 1 Then
                            i += 1
                            szGPelmenixToken = ""
                        Else
                            MsgBox("File could not be saved")
                            Return ""
                        End If
                    Else
                        Exit Do
                    End If


                Loop

                Return TargetFilename

            Else
                ' Now save it to the Image Store
                ' szTemp holds the file path and name of any additional TIF files if Part > 0
                If Not System.IO.Directory.Exists(DocumentPath) Then
                    ' Err.Raise throws, so a missing store folder ends in the outer Catch, with a
                    ' message box and a return of "".
                    Err.Raise(20000, "clsDocument:SaveImageToImageStore", "Image Store Path: " & DocumentPath & " does not exist!")
                End If

                ' When the temp file already is the target path, the copy and the checks are
                ' skipped.
                If szTempFileName <> DocumentPath & TargetFilename Then
                    If System.IO.File.Exists(DocumentPath & TargetFilename) Then
                        System.IO.File.Delete(DocumentPath & TargetFilename)

                    End If
                    System.IO.File.Copy(szTempFileName, DocumentPath & TargetFilename)
                    ' After copying, the code waits one second and checks that the file is
                    ' visible. If not, it copies again, up to five more times, one second apart.
                    ' After the fifth retry a message is shown and the loop ends, and
                    ' TargetFilename is still returned below.
                    Call System.Threading.Thread.Sleep(1000)

                    Dim ncounter As Integer = 0

                    Do While True
                        If System.IO.File.Exists(DocumentPath & TargetFilename) Then
                            LogMessage("DEBUG", "Document", CStr(DocumentID), "File successfully in image store after " & ncounter + 1 & " attempts. Index 3", gszUserID, 0)
                            Exit Do
                        Else
                            LogMessage("DEBUG", "Document", CStr(DocumentID), "Could not save EXAM document after " & ncounter + 1 & " attempts. Index 3", gszUserID, 0)
                            System.IO.File.Copy(szTempFileName, DocumentPath & TargetFilename)
                            Call System.Threading.Thread.Sleep(1000)
                            ncounter += 1
                            If ncounter >= 5 Then
                                LogMessage("DEBUG", "Document", CStr(DocumentID), "Could not save EXAM document after 5 attempts. Index 3", gszUserID, 0)
                                MsgBox("Unresolved error! Unable to copy file to the image store! Contact Support!")
                                Exit Do
                            End If
                        End If

                    Loop
                End If
                Return TargetFilename

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return ""
        End Try

    End Function

    Public Function SaveIcon(ByRef szSaveIconName As String, ByRef szSelectedIconName As String, ByRef szCurrentPath As String) As Integer

        Dim strSavePath As String
        Dim strSelectedPath As String

        Try

            ' Copies the chosen icon into the Icons folder next to the application, overwriting a
            ' file of the same name, and returns 1. Returns 0 when source and destination are the
            ' same path, or on error.
            SaveIcon = 0

            strSelectedPath = szCurrentPath & "\" & szSelectedIconName
            strSavePath = My.Application.Info.DirectoryPath & "\" & "Icons" & "\" & szSaveIconName


            If Not strSelectedPath = strSavePath Then
                Call System.IO.File.Copy(strSelectedPath, strSavePath, True)
                SaveIcon = 1
            Else
                SaveIcon = 0
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
            SaveIcon = 0

        End Try



    End Function

    Public Function SaveAnnotationFile(ByRef File_Name As String, ByRef Page_Number As Integer) As Integer

        ' Reads the whole annotation file, wraps it in the utf-8 <COMPRESSED> form that
        ' GetAnnotation expects, and inserts it as a new DocumentAnnotation row for DocumentID and
        ' Page_Number. Returns SQLInsert's result, or 0 (Nothing) on error.
        Try

            Dim szAnnotateXML As String = ""

            Dim sr As New System.IO.StreamReader(File_Name)
            Try
                szAnnotateXML = sr.ReadToEnd
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try

            Dim CompressedString As New ObteRa.comClsCompressedString(System.Text.Encoding.GetEncoding("utf-8"))
            CompressedString.PrefixForCompressedString = "<COMPRESSED>"
            CompressedString.SuffixForCompressedString = "</COMPRESSED>"
            CompressedString.UnCompressed = szAnnotateXML

            ' A compressed size of zero stores an empty AnnotateXML.
            If CompressedString.Compressed_Size > 0 Then
                szAnnotateXML = CompressedString.Compressed
            Else
                szAnnotateXML = ""
            End If

            ' Annotation IDs are drawn from the same NextDocumentID counter as document IDs, so
            ' each saved annotation uses up a number from that sequence.
            Dim nNewAnnotationID As Integer = GetNewID(gszConnectionstring, "NextDocumentID")
            Dim szSql As New StringBuilder
            With szSql
                .Append("INSERT INTO DocumentAnnotation (ID,DocID,AnnotateXML,PageNumber,CreatedUser,CreationDate)").AppendLine()
                .Append("Values (").AppendLine()
                .AppendFormat("{0},", nNewAnnotationID)
                .AppendFormat("{0},", DocumentID).AppendLine()
                .AppendFormat("'{0}',", FixQuotes(szAnnotateXML)).AppendLine()
                .AppendFormat("{0},", Page_Number).AppendLine()
                .AppendFormat("'{0}',", gszUserID).AppendLine()
                .Append("getdate()").AppendLine()
                .Append(")").AppendLine()
            End With

            Return SQLInsert(szSql.ToString, nNewAnnotationID, "DocumentAnnotation", "Insert Annotation File", 0, ObjectName, "SaveAnnotationFile")

        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    Public Function UpdateAnnotationFile(ByRef File_Name As String, ByRef AnnotationID As Integer) As Integer

        ' Reads and wraps the file the same way as SaveAnnotationFile, then replaces AnnotateXML
        ' in the row identified by AnnotationID. Returns SQLUpdate's result, or 0 on error.
        Try

            Dim szAnnotateXML As String = ""

            Dim sr As New System.IO.StreamReader(File_Name)
            Try
                szAnnotateXML = sr.ReadToEnd
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try

            Dim CompressedString As New ObteRa.comClsCompressedString(System.Text.Encoding.GetEncoding("utf-8"))
            CompressedString.PrefixForCompressedString = "<COMPRESSED>"
            CompressedString.SuffixForCompressedString = "</COMPRESSED>"
            CompressedString.UnCompressed = szAnnotateXML

            If CompressedString.Compressed_Size > 0 Then
                szAnnotateXML = CompressedString.Compressed
            Else
                szAnnotateXML = ""
            End If

            Dim nNewAnnotationID As Integer = GetNewID(gszConnectionstring, "NextDocumentID")
            Dim szSql As New StringBuilder
            With szSql
                .Append("Update DocumentAnnotation").AppendLine()
                .Append("Set").AppendLine()
                ' The page number is not changed. Only the XML and the update user and time are
                ' rewritten.
                .AppendFormat("AnnotateXML = '{0}',", FixQuotes(szAnnotateXML)).AppendLine()
                .AppendFormat("UpdateUser = '{0}',", gszUserID).AppendLine()
                .Append("LastUpdateDate = getdate()").AppendLine()
                .AppendFormat("WHERE ID = {0}", AnnotationID).AppendLine()
            End With

            Return SQLUpdate(szSql.ToString, "DocumentAnnotation", "Insert Annotation File", AnnotationID, 0, ObjectName, "UpdateAnnotationFile")

        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    '****************************************************
    'PURPOSE:           Unlock Document
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             Unlock the Document in the DB
    '~~~~~~~~~~~        This module returns nothing.  It either fails or passed
    '****************************************************
    ' Unlock Document
    Public Sub UnlockDocument()
        ' Clears DocCurrentUser in the database only. The CurrentUser property keeps its value
        ' until the document is reloaded.
        Dim szSql As New StringBuilder
        With szSql
            .AppendFormat("UPDATE Document SET DocCurrentUser = '' WHERE DocID = {0}", DocumentID)
        End With
        Call SQLUpdate(szSql.ToString, True, "Document", "Unlock Document", CStr(DocumentID), 0, ObjectName, "UnlockDocument")
    End Sub

    '****************************************************
    'PURPOSE:           Delete DocumentLink
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             Retrieves current Document record then deletes it
    '~~~~~~~~~~~
    '****************************************************
    'DeleteDocumentLink
    Public Function DeleteDocumentLink(ByVal DocumentLinkID As Integer) As Boolean

        ' Purpose:      Delete the Current Document Record from the DB

        Dim szSql As New StringBuilder
        ' Non-positive IDs are rejected without running a query. Otherwise the result is True only
        ' when the delete reports at least one row.
        If DocumentLinkID <= 0 Then
            Return False
        End If

        Try

            With szSql
                .AppendFormat("DELETE FROM DocumentLink WHERE DocLinkID = {0}", DocumentLinkID)

            End With

            If SQLDelete(szSql.ToString, "DocumentLink", "Delete DocumentLink with DocLinkID " & DocumentLinkID, DocumentLinkID, 0, ObjectName, "DeleteDocumentLink") <= 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try


    End Function
    '****************************************************
    'PURPOSE:           Delete Document
    'DATA INPUT:        None
    'PARAMETERS:        Public Function (None)
    'NOTES:             Retrieves current Document record then deletes it
    '~~~~~~~~~~~        The record is set with the appropriate protocol
    '****************************************************
    'Delete Document
    Public Function DeleteDocument() As Boolean

        ' Purpose:      Delete the Current Document Record from the DB
        Dim szSql As String = ""
        ' Deletes in this order: every DocumentLink row of the document, the stored file, the
        ' DocumentXml row, the Document row, and finally an audit row in DocDelete. Links go
        ' first, so if the user stops after a failed file delete, the document is left unlinked,
        ' which is what the message means by the Unlinked Documents list. Returns False when no ID
        ' is set or when the document has more than one link.
        Dim szDocumentFilename As String = ""
        Dim bDeleted As Boolean = False


        Try

            If m_DocumentFields.nDocumentID = Nothing Then
                Return False
            End If

            DeleteDocument = True

            'Check if document is linked (should only turn up the row for the current visit id)
            szSql = "SELECT DocID FROM DocumentLink WHERE DocID = " & m_DocumentFields.nDocumentID

            Dim dt As DataTable = SQLSelectDT(szSql, ObjectName, "DeleteDocument")
            szSql = ""
            ' One link is allowed because the document being deleted normally has exactly one. Two
            ' or more links stop the delete before anything is removed.
            If dt.Rows.Count > 1 Then
                DeleteDocument = False
                MsgBox("This Document is currently linked more than once.  You must remove the links before the document can be deleted!")
            End If
            dt.Dispose()

            ' The link count check is the only step that can stop the delete before links are
            ' removed.
            If Not DeleteDocument Then Exit Function

            'First delete document link
            szSql = "DELETE FROM DocumentLink WHERE DocID = " & m_DocumentFields.nDocumentID
            ' The result of this delete is not checked, so the file delete runs even if no link
            ' row existed.
            Call SQLDelete(szSql, "DocumentLink", m_DocumentFields.szDocumentName, m_DocumentFields.nDocumentID, 0, ObjectName, "DeleteDocument")

            'Then delete the file from the imagestore or return function if it can't be deleted
            DeleteDocument = DeleteFileFromDocumentStore(m_DocumentFields.nDocumentID)

            ' Answering No exits with False after the links are already gone. Answering Yes
            ' carries on to remove the table rows despite the file error.
            If Not DeleteDocument Then
                If MsgBox("Error deleting document from the Image Store.  If the document file is missing, this may be a valid error.  You can continue and remove the Document table entry, or quit and the document will appear in the Unlinked Documents list.  Do you wish to continue and delete the Document table record?", vbYesNo) = vbNo Then Exit Function
            End If


            'Then delete document xml record (will not exist for images and attachments)
            DeleteDocument = True

            ' Images and attachments have no XML row, so this delete can match nothing without
            ' affecting the outcome.
            szSql = "DELETE FROM DocumentXml WHERE DocID = " & m_DocumentFields.nDocumentID
            Call SQLDelete(szSql, "DocumentXml", m_DocumentFields.szDocumentFileName, m_DocumentFields.nDocumentID, 0, ObjectName, "DeleteDocument")

            'Next delete document table record
            szSql = "DELETE FROM Document WHERE DocID = " & m_DocumentFields.nDocumentID
            Call SQLDelete(szSql, "Document", m_DocumentFields.szDocumentFileName, m_DocumentFields.nDocumentID, 0, ObjectName, "DeleteDocument")

            ' DocDelete keeps the file name, user and time, because the Document row that held
            ' them has already been removed.
            szSql = "INSERT INTO DocDelete(DeleteDate, DocFileName, DeleteUserID, Reason) " & _
                    " VALUES(GETDATE(), '" & FixQuotes(m_DocumentFields.szDocumentFileName) & "', '" & gszUserID & "', 'DELETE')"
            Call SQLInsert(szSql, 1, "DocDelete", "Insert into Doc Delete", 0, ObjectName, "DeleteDocument")


            DeleteDocument = True


        Catch ex As Exception
            DeleteDocument = False
            MsgBox(ex.ToString)
        End Try
    End Function
    Public Function DeleteFileFromDocumentStore(ByRef DocumentID As Integer) As Boolean
        ' Removes a document's stored file by ID. The web service deletes by ID, with one retry on
        ' a fresh token. The local branch deletes DocumentPath & DocumentFilename and writes a
        ' system log entry. Returns True on success.
        Try

            'Product uses a website and xml webservice (pg 9.9) or VPN and directly deletes file (Exam)
            If bGIUseWebService Then

                Dim szReturn As String = Nothing
                Dim i As Integer = 0

                Do

                    GetPelmeNixToken()
                    szReturn = gPelmeNixService.DeleteFileByIDFromDocumentStore(szGPelmenixToken, DocumentID)
                    If szReturn.ToLower = "false" Then
                        If i < 1 Then
                            i += 1
                            szGPelmenixToken = ""
                        Else
                            MsgBox("File could not be deleted from store")
                            Return False
                        End If
                    Else
                        Exit Do
                    End If

                Loop

                Return True

            Else

                Try
                    ' For a different ID, the document is loaded first, which replaces every field
                    ' of this object with that document's values.
                    If m_DocumentFields.nDocumentID <> DocumentID Then
                        GetDocument(DocumentID)
                    End If

                    ' System.IO.File.Delete does not raise an error for a file that is not there.
                    ' The Catch returns False for other I/O errors, such as a missing folder or a
                    ' locked file.
                    System.IO.File.Delete(m_DocumentFields.szDocumentPath & m_DocumentFields.szDocumentFileName)
                    'Return true only if both file and database record are deleted
                    SystemLogDelete("FTPFILE", CStr(m_DocumentFields.nDocumentID), m_DocumentFields.szDocumentFileName, gszUserID, 0)

                    Return True

                Catch ex As Exception
                    ' The file may not exist
                    Return False

                End Try

            End If

        Catch ex As Exception
            DisplayError(ex, "Loc1", "")
            Return False
        End Try

    End Function
    Public Function DeleteFileFromDocumentStore(ByRef _Filename As String) As Boolean
        ' A Nothing or empty name returns False without any call. The name is resolved against the
        ' current DocumentPath, so the path must be loaded or set first.
        Try

            If _Filename Is Nothing Then
                Exit Function
            End If
            If _Filename = "" Then
                Exit Function
            End If

            'Product uses a website and xml webservice (pg 9.9) or VPN and directly deletes file (Exam)
            If bGIUseWebService Then

                Dim szReturn As String = Nothing
                Dim i As Integer = 0

                Do

                    GetPelmeNixToken()
                    ' The service deletes by full path, built from the document's folder and the
                    ' given name.
                    szReturn = gPelmeNixService.DeleteFileByFileNameFromDocumentStore(szGPelmenixToken, m_DocumentFields.szDocumentPath & _Filename)
                    If szReturn.ToLower = "false" Then
                        If i < 1 Then
                            i += 1
                            szGPelmenixToken = ""
                        Else
                            MsgBox("File could not be deleted from store")
                            Return False
                        End If
                    Else
                        Exit Do
                    End If

                Loop

                Return True

            Else

                Try

                    System.IO.File.Delete(m_DocumentFields.szDocumentPath & _Filename)
                    'Return true only if both file and database record are deleted
                    SystemLogDelete("FTPFILE", CStr(m_DocumentFields.nDocumentID), _Filename, gszUserID, 0)

                    Return True

                Catch ex As Exception
                    ' The file may not exist
                    Return False

                End Try

            End If

        Catch ex As Exception
            DisplayError(ex, "Loc1", "")
            Return False
        End Try

    End Function


    Public Function UnlinkDocument(ByRef DocLinkID As Integer) As Boolean
        Dim szSQLstring As String = Nothing

        ' Returns True whenever the delete runs without an exception, even if no row matched.
        ' DeleteDocumentLink, by contrast, checks the row count.
        Try

            szSQLstring = "DELETE FROM DocumentLink WHERE DocLinkID = " & DocLinkID

            Call SQLDelete(szSQLstring, "DocumentLink", "Delete DocumentLink with ID " & DocLinkID, DocLinkID.ToString, 0, ObjectName, "UnlinkDocument")
            Return True
        Catch ex As Exception
            DisplayError(ex, "Loc1", szSQLstring)
            Return False
        End Try

    End Function
#End Region

#Region "Delete DocumentTypeIcon"
    '****************************************************
    'PURPOSE:           Delete a  DocumentTypeIcon based
    'DATA INPUT:        None                      on its ID
    'PARAMETERS:        Public Function (szID) szID = Character ID code for Document Menu Items
    'NOTES:             Sets a flag to indicate the MenuItem has been set to inactive rather than actually deleted
    '~~~~~~~~~~~
    'SP:
    '****************************************************
    Public Function DeleteIcon(ByRef szID As String) As Boolean

        ' Purpose:      Delete the Current Menu Record from the DB

        Try
            Dim szIconName As String = ""
            Dim szSQL As String = "SELECT DocIcon FROM DocumentType WHERE DocCode = '" & szID & "'"

            szSQL = ""

            Dim szRootPath As String = My.Application.Info.DirectoryPath & "\" & "Icons" & "\"

            DeleteIcon = False

            If Not szIconName = "" Then
                Call System.IO.File.Delete(szIconName)
                DeleteIcon = True
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)

            DeleteIcon = False
        End Try

    End Function
#End Region

    Public Function GetDocumentCategory(ByVal CatName As String, ByVal OperatorID As String) As DataTable

        Dim szSql As New StringBuilder

        Try

            ' An empty OperatorID reads the shared DocumentCategory list. Any other value reads
            ' that operator's own OperatorDocMenu rows. The category and menu methods below repeat
            ' this split between shared and per-operator tables. OperatorID must not be Nothing,
            ' because .ToString is called on it.
            With szSql
                If OperatorID.ToString = "" Then
                    .Append("SELECT CatID,CatName From DocumentCategory")
                    .AppendFormat(" Where CatName = '{0}'", FixQuotes(CatName))
                Else
                    .Append("SELECT CatID,CatName From OperatorDocMenu")
                    .AppendFormat(" Where CatName = '{0}'", FixQuotes(CatName))
                    .AppendFormat(" AND OperatorID = '{0}'", FixQuotes(OperatorID))
                End If
            End With
            GetDocumentCategory = SQLSelectDT(szSql.ToString, ObjectName, "GetDocumentCategory")
        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return Nothing
        End Try

    End Function
    Public Function GetDocumentCategory(ByVal nCompanyType As Company_Type, ByVal OperatorID As String) As DataTable

        Dim szSql As New StringBuilder

        ' This SQL is built before the Try, so a Nothing OperatorID raises an exception to the
        ' caller instead of being displayed.
        With szSql
            If OperatorID.ToString = "" Then
                .Append("SELECT CatID,CatName From DocumentCategory")
                .AppendFormat(" WHERE companytype = {0}", CInt(nCompanyType))
            Else
                .Append("SELECT CatID,CatName From OperatorDocMenu")
                .AppendFormat(" WHERE companytype = {0}", CInt(nCompanyType))
                .AppendFormat(" AND OperatorID = '{0}'", FixQuotes(OperatorID))
            End If
        End With
        Try

            Return SQLSelectDT(szSql.ToString, ObjectName, "GetDocumentCategory")

        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return Nothing
        End Try

    End Function

    Public Function InsertDocumentCategory(ByVal CatName As String, ByVal CompanyType As Integer, ByVal OperatorID As String) As Integer
        Dim nNewMenuID As Integer
        Dim szSql As New StringBuilder
        Dim szTableName As String = ""
        Dim nInsertSuccess As Integer

        Try

            ' New category IDs come from the NextMenuID counter, shared by both the shared and the
            ' per-operator tables.
            nNewMenuID = GetNewID(gszConnectionstring, "NextMenuID")

            ' Returns 0 (Nothing) when no ID could be drawn. That is separate from -1, which means
            ' the insert itself failed, and from a positive value, which is the new category's ID.
            If nNewMenuID <= 0 Then
                Call MsgBox("Change could not be saved.  Attempt to get NextMenuID failed!")
                Return Nothing
            End If

            With szSql
                If OperatorID.ToString = "" Then
                    .Append("INSERT INTO DocumentCategory(CatName, CompanyType, CatID)")
                    .AppendFormat(" Values ('{0}', {1}, {2})", FixQuotes(CatName), CompanyType, nNewMenuID)
                    szTableName = "DocumentCategory"
                Else
                    .Append("INSERT INTO OperatorDocMenu(OperatorID, CatName, CompanyType, CatID)")
                    .AppendFormat(" Values ('{0}', '{1}', {2}, {3})", FixQuotes(OperatorID), FixQuotes(CatName), CompanyType, nNewMenuID)
                    szTableName = "OperatorDocMenu"
                End If
            End With

            ' Success means exactly one row reported. Any other count returns -1, even though an
            ' ID was drawn.
            nInsertSuccess = SQLInsert(szSql.ToString, 1, szTableName, CatName, 0, ObjectName, "InsertDocumentCategory")

            If nInsertSuccess = 1 Then
                Return nNewMenuID
            Else
                Return -1
            End If
        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return -1
        End Try

    End Function

    Public Function UpdateDocumentCategory(ByVal CatName As String, ByVal CatId As Integer, ByVal OperatorID As String) As Boolean
        Dim szSql As New StringBuilder
        Dim szTableName As String = Nothing
        Dim nUpdateSuccess As Integer

        Try
            ' Renames a category. In the per-operator table the row is matched on both CatID and
            ' OperatorID, so other operators' copies of the same CatID are left alone.
            With szSql
                If OperatorID.ToString = "" Then
                    .AppendFormat("UPDATE DocumentCategory SET CatName = '{0}'", FixQuotes(CatName))
                    .AppendFormat(" WHERE CatID = {0}", CatId)
                    szTableName = "DocumentCategory"
                Else
                    .AppendFormat("UPDATE OperatorDocMenu SET CatName = '{0}'", FixQuotes(CatName))
                    .AppendFormat(" WHERE CatID = {0} AND OperatorID = '{1}'", CatId, FixQuotes(OperatorID))
                    szTableName = "OperatorDocMenu"
                End If

            End With
            nUpdateSuccess = SQLUpdate(szSql.ToString, szTableName, "", CatId, 0, ObjectName, "UpdateDocumentCategory")

            If nUpdateSuccess > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return False
        End Try

    End Function

    Public Function DeleteDocumentCategory(ByVal CatID As Integer, ByVal OperatorID As String) As Boolean

        Dim szSql As New StringBuilder
        Dim szTablename As String = ""
        Dim nDeleteSuccess As Integer

        Try
            ' Removes only the category row. DocumentMenu or OperatorDocMenuItems entries with
            ' that CatID are left in place.
            With szSql
                If OperatorID.ToString = "" Then
                    .AppendFormat("DELETE FROM DocumentCategory WHERE CatID = {0}", CatID)
                    szTablename = "DocumentCategory"
                Else
                    .AppendFormat("DELETE FROM OperatorDocMenu WHERE CatID = {0} AND OperatorID = '{1}'", CatID, FixQuotes(OperatorID))
                    szTablename = "OperatorDocMenu"
                End If
            End With
            nDeleteSuccess = SQLDelete(szSql.ToString, szTablename, OperatorID, CatID, 0, ObjectName, "DeleteDocumentCategory")

            If nDeleteSuccess > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return False
        End Try

    End Function


    Public Function GetDocumentMenuCategory(ByVal CompanyType As Company_Type, ByVal OperatorID As String) As DataTable

        Dim szSql As New StringBuilder

        Try

            ' Lists only categories that have at least one menu item. The grouping returns each
            ' category once, however many items it has.
            With szSql
                If OperatorID.ToString = "" Then
                    .Append("SELECT dc.CatID,CatName")
                    .Append(" FROM DocumentCategory dc INNER JOIN DocumentMenu dm ON dc.CatID = dm.Catid")
                    .AppendFormat(" WHERE companytype = {0}", CInt(CompanyType))
                    .Append(" GROUP by catName,dc.CatID")
                    .Append(" HAVING(COUNT(dm.CatID) > 0)")
                Else
                    .Append("SELECT dc.CatID, CatName")
                    .Append(" FROM OperatorDocMenu dc INNER JOIN OperatorDocMenuItems dm")
                    .Append(" ON dc.OperatorID = dm.OperatorID AND dc.CatID = dm.Catid")
                    .AppendFormat(" WHERE companytype = {0}", CInt(CompanyType))
                    .AppendFormat(" AND dc.OperatorID = '{0}'", FixQuotes(OperatorID))
                    .Append(" GROUP by catName, dc.CatID")
                    .Append(" HAVING(COUNT(dm.CatID) > 0)")
                End If
            End With
            GetDocumentMenuCategory = SQLSelectDT(szSql.ToString, ObjectName, "GetDocumentMenuCategory")
        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' No return type is declared, so the DataTable comes back typed as Object and callers must
    ''' cast it. Only active document types are listed. The inner join to DocumentForm drops types
    ''' whose DocForm has no DocumentForm row.
    ''' </summary>
    Public Function GetDocumentMenuSubItems(ByVal Catid As Integer, ByVal OperatorID As String)
        ' Purpose:      Retrieve Dynamic Menu Sub Items
        Dim szSql As New StringBuilder
        Try
            With szSql
                If OperatorID.ToString = "" Then
                    .Append("SELECT dt.DocCode, dt.DocDescription, dt.DocForm, dt.DocIcon, dt.MultiLink, dt.ApprovalRequired, dt.SignatureRequired")
                    .Append(" FROM ((DocumentMenu AS dm INNER JOIN DocumentType AS dt ON dm.DocCode = dt.DocCode)")
                    .Append(" INNER JOIN DocumentForm AS df ON dt.DocForm = df.DocFormID)")
                    .AppendFormat(" WHERE dm.CatID = {0}", Catid)
                    .Append(" And dt.Inactive = 0")
                Else
                    .Append("SELECT dt.DocCode, dt.DocDescription, dt.DocForm, dt.DocIcon, dt.MultiLink, dt.ApprovalRequired, dt.SignatureRequired")
                    .Append(" FROM (OperatorDocMenuItems AS dm INNER JOIN DocumentType AS dt ON dm.DocCode = dt.DocCode)")
                    .Append(" INNER JOIN DocumentForm AS df ON dt.DocForm = df.DocFormID")
                    .AppendFormat(" WHERE dm.CatID = {0}", Catid)
                    .AppendFormat(" AND dm.OperatorID = '{0}'", FixQuotes(OperatorID))
                    .Append(" And dt.Inactive = 0")
                End If
            End With
            GetDocumentMenuSubItems = SQLSelectDT(szSql.ToString, ObjectName, "GetDocumentMenuSubItems")

        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' Adds a document type to a category's menu, in the shared table or in the operator's own
    ''' table depending on OperatorID.
    ''' </summary>
    Public Function InsertDocumentMenu(ByVal CatID As Integer, ByVal DocCode As String, ByVal OperatorID As String) As Integer
        Dim szSql As New StringBuilder
        Dim szTableName As String = Nothing

        Try
            With szSql
                If OperatorID.ToString = "" Then
                    .Append("INSERT INTO DocumentMenu(CatID, DocCode)")
                    .AppendFormat(" Values ({0}, '{1}')", CatID, FixQuotes(DocCode))
                    szTableName = "DocumentMenu"
                Else
                    .Append("INSERT INTO OperatorDocMenuItems(CatID, DocCode, OperatorID)")
                    .AppendFormat(" Values ({0}, '{1}', '{2}')", CatID, FixQuotes(DocCode), FixQuotes(OperatorID))
                    szTableName = "OperatorDocMenuItems"
                End If
            End With

            ' This function returns the status of the Insert based on whether the DocumentID UniqueID already exists.
            ' Basically, the function returns TRUE is the insert succeeded or failed with a Duplicate Unique ID record
            ' FALSE is the command failed for any other reason or if the value returned is not greater that 1
            Return SQLInsert(szSql.ToString, CatID, szTableName, DocCode, 0, ObjectName, "InsertDocumentMenu")

        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return Nothing
        End Try

    End Function

    Public Function DeleteDocumentMenu(ByVal CatID As Integer, ByVal DocCode As String, ByVal OperatorID As String) As Boolean

        Dim szSql As New StringBuilder
        Dim szTablename As String = ""

        Try
            With szSql
                ' Returns True whenever no exception occurs. The number of rows deleted is not
                ' checked, so a missing entry also gives True.
                If OperatorID.ToString = "" Then
                    .Append("DELETE FROM DocumentMenu")
                    .AppendFormat(" WHERE CatID = {0} AND DocCode = '{1}'", CatID, FixQuotes(DocCode))
                    szTablename = "DocumentMenu"
                Else
                    .Append("DELETE FROM OperatorDocMenuItems")
                    .AppendFormat(" WHERE CatID = {0} AND DocCode = '{1}'", CatID, FixQuotes(DocCode))
                    .AppendFormat(" AND OperatorID = '{0}'", FixQuotes(OperatorID))
                    szTablename = "OperatorDocMenuItems"
                End If
            End With
            ' Gets the status of the Delete.  Function will return a value of 0 or less if the
            ' command failed
            Call SQLDelete(szSql.ToString, szTablename, CatID.ToString, DocCode, 0, ObjectName, "DeleteDocumentMenu(Integer, String, String)")

            Return True

        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return False

        End Try

    End Function

    Public Function DeleteDocumentMenu(ByVal DocCode As String) As Boolean

        ' Purpose:      Delete all Document Menu item with DocCode
        Dim szSql As StringBuilder = Nothing

        ' Removes the type from every shared menu and from every operator's menu.
        ' SetDocumentTypeInactive relies on this to hide a retired type everywhere.
        Try
            szSql = New StringBuilder
            With szSql
                .AppendFormat("DELETE FROM DocumentMenu WHERE DocCode = '{0}'", FixQuotes(DocCode))
            End With
            ' Gets the status of the Delete.  Function will return a value of 0 or less if the
            ' command failed
            Call SQLDelete(szSql.ToString, "DocumentMenu", "Delete from DocumentMenu with DocCode " & DocCode, DocCode, 0, ObjectName, "DeleteDocumentMenu(String)")

            szSql = New StringBuilder
            With szSql
                .AppendFormat("DELETE FROM OperatorDocMenuItems WHERE DocCode = '{0}'", FixQuotes(DocCode))
            End With

            ' Gets the status of the Delete.  Function will return a value of 0 or less if the
            ' command failed
            Call SQLDelete(szSql.ToString, "OperatorDocMenuItems", "Delete from OperatorDocMenuItems with DocCode " & DocCode, DocCode, 0, ObjectName, "DeleteDocumentMenu(String)")

            Return True

        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return False
        End Try

    End Function

#Region "Document Type Methods"

    ''' <summary>
    ''' The parameter shadows the field of the same name. Rows with CompanyType 0 are shared by
    ''' every application, and that is the value InsertDocumentType and UpdateDocumentType write.
    ''' </summary>
    Public Function GetDocumentType(ByVal nCallingApp As Company_Type) As DataTable
        ' Purpose:      Retrieve Dynamic Menu Items
        Dim szSql As New StringBuilder
        Try

            With szSql
                .Append("SELECT DocCode, DocDescription, DocIcon")
                .Append(" FROM DocumentType")
                ' The company type is compared as its integer value, and 0 always matches as well.
                .AppendFormat(" Where (CompanyType = {0} OR CompanyType = 0)", CInt(nCallingApp))
                .Append(" AND Inactive = 0")
                .Append(" ORDER BY DocDescription")
            End With

            GetDocumentType = SQLSelectDT(szSql.ToString, ObjectName, "GetDocumentType")

        Catch ex As Exception
            DisplayError(ex, "Loc1", szSql.ToString)
            Return Nothing
        End Try

    End Function

    ' GetDistinctLinkedDocumentTypes
    Public Function GetDistinctLinkedDocumentTypes(ByVal nCatID As Integer) As DataTable
        Try
            Dim szSQLstring As String

            ' Gives each document type linked under a category once. The inner join to
            ' DocumentType drops links whose DocType has no type record.
            szSQLstring = "SELECT DISTINCT DocCode, DocDescription, DocForm, DocCatID, DocIcon FROM DocumentLink INNER JOIN DocumentType ON DocumentLink.DocType = DocumentType.DocCode WHERE DocCatid = " & nCatID

            GetDistinctLinkedDocumentTypes = SQLSelectDT(szSQLstring, ObjectName, "GetDocumentType")
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ' GetDocumentTypeRecord
    Public Function GetDocumentTypeRecord(ByVal szDocTypeCode As String) As DataTable

        Dim szSql As New StringBuilder

        Try


            ' Returns at most the rows for one DocCode. The code is escaped with FixQuotes before
            ' it is embedded.
            With szSql
                .Append("SELECT DocCode, DocDescription, UserGenerated, DocForm, ")
                .Append("LastUpdateDate, CompanyType, LastUpdateUser, DocIcon, SignatureRequired, ")
                .Append("ApprovalRequired, GroupID, MultiLink, IncludePatInstr")
                .Append(" FROM DocumentType")
                .AppendFormat(" WHERE DocCode = '{0}'", FixQuotes(szDocTypeCode))
            End With

            GetDocumentTypeRecord = SQLSelectDT(szSql.ToString, ObjectName, "GetDocumentTypeRecord")

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    Public Function SetDocumentTypeInactive(ByVal szDocTypeCode As String) As Boolean


        Try

            ' Document types are retired rather than removed. Inactive is set to 1, using the
            ' SQLDelete helper to run the UPDATE.
            Dim szSql As String = "UPDATE DocumentType Set Inactive = 1 WHERE DocCode = '" & FixQuotes(szDocTypeCode) & "'"

            Call SQLDelete(szSql, "DocumentType", "Set as Inactive", szDocTypeCode, 0, ObjectName, "SetDocumentTypeInactive")
            SetDocumentTypeInactive = True

            ' The menu entries are removed after the result is already set to True.
            ' DeleteDocumentMenu handles its own errors, so the result stays True whatever it
            ' reports.
            DeleteDocumentMenu(szDocTypeCode)


        Catch ex As Exception
            MsgBox(ex.ToString())
            SetDocumentTypeInactive = False
        End Try
    End Function

    ''' <summary>
    ''' No return type is declared, so SQLInsert's result comes back as Object. New types are marked
    ''' UserGenerated 1, CompanyType 0 and Inactive 0.
    ''' </summary>
    Public Function InsertDocumentType(ByVal szCode As String, ByVal szDescription As String, ByVal nDocFormID As Integer, ByVal szIcon As String, ByVal nRequiresSignature As Integer, ByVal nRequiresApproval As Integer, ByVal nGroupID As Integer, ByVal MultiLink As Integer, ByVal IncludePatInstr As Integer)
        Dim szSql As New StringBuilder
        Try

            With szSql
                .Append("INSERT INTO DocumentType(DocCode, DocDescription, UserGenerated, DocForm, ")
                .Append("CompanyType, DocICon, LastUpdateDate, LastUpdateUser, Inactive, ")
                .Append("SignatureRequired, ApprovalRequired, GroupID, MultiLink, IncludePatInstr)")
                .AppendFormat(" VALUES ('{0}', ", FixQuotes(szCode))
                .AppendFormat("'{0}', ", FixQuotes(szDescription))
                .Append("1, ")
                .AppendFormat("{0}, ", nDocFormID)
                ' A CompanyType of 0 makes the new type visible to every application in
                ' GetDocumentType.
                .Append("0, ")
                .AppendFormat("'{0}', ", FixQuotes(szIcon))
                .Append("GETDATE(), ")
                .AppendFormat("'{0}', ", gszUserID)
                .Append("0, ")
                .AppendFormat("{0}, ", nRequiresSignature)
                .AppendFormat("{0}, ", nRequiresApproval)
                .AppendFormat("{0}, ", nGroupID)
                .AppendFormat("{0}, ", MultiLink)
                .AppendFormat("{0})", IncludePatInstr)
            End With

            ' This function returns the status of the Insert based on whether the DocumentID UniqueID already exists.
            ' Basically, the function returns TRUE is the insert succeeded or failed with a Duplicate Unique ID record
            ' FALSE is the command failed for any other reason or if the value returned is not greater that 1

            InsertDocumentType = SQLInsert(szSql.ToString, 1, "DocumentType", FixQuotes(szDescription), 0, ObjectName, "InsertDocumentType")
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Rewrites the descriptive columns of one type and returns SQLUpdate's result, or Nothing on
    ''' error. Only the code in the WHERE clause is trimmed.
    ''' </summary>
    Public Function UpdateDocumentType(ByVal szCode As String, ByVal szDescription As String, ByVal nDocFormID As Integer, ByVal szIcon As String, ByVal nRequiresSignature As Integer, ByVal nRequiresApproval As Integer, ByVal nGroupID As Integer, ByVal MultiLink As Integer, ByVal IncludePatInstr As Integer)

        Try
            Dim szSql As New StringBuilder
            With szSql
                .Append("UPDATE DocumentType SET ")
                .AppendFormat("DocDescription = '{0}', ", FixQuotes(szDescription))
                .AppendFormat("DocIcon = '{0}', ", FixQuotes(szIcon))
                .AppendFormat("DocForm = {0}, ", nDocFormID)
                ' Any type that is updated becomes shared, because CompanyType is set back to 0
                ' whatever it held before.
                .Append("CompanyType = 0, ")
                .AppendFormat("SignatureRequired = {0}, ", nRequiresSignature)
                .AppendFormat("ApprovalRequired = {0}, ", nRequiresApproval)
                .AppendFormat("GroupID = {0}, ", nGroupID)
                .AppendFormat("MultiLink = {0},", MultiLink)
                .AppendFormat("IncludePatInstr = {0}", IncludePatInstr)
                .AppendFormat(" WHERE DocCode = '{0}'", FixQuotes(Trim(szCode)))
            End With

            ' This function deals with Changing the Description of the Menu item.
            ' Entries are valid in that we don't care if a duplicate entry already exists
            '
            ' Updating is complex.  We have 2 tasks:  Change DESCRIPTION in DocumentType table which drives which items appear in the various menus;
            '                                         Change CATEGORY of the document using DocumentMenu table.
            ' 2 problems:  1)  In order to do the Document Category
            '                  change, we need the old and new Category ID
            '              2)  DocumentMenu creates a LIST of Category IDs
            '                  but we need to change a specific Category ID.
            ' Best Way:  Reevaluate how we get the original Category ID.
            '            Replace the Item in DocumentMenu with the Old Category ID
            '            with a new item.  Replace the document with the new Category ID
            ' Issues:  If we want to be able to suppress certain Categories for certain document types

            UpdateDocumentType = SQLUpdate(szSql.ToString, "DocumentType", FixQuotes(szDescription), Trim(szCode), 0, ObjectName, "UpdateDocumentType")

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns a temporary file name with the same kind of extension as szFilename. Returns Nothing
    ''' on any error.
    ''' </summary>
    Public Function GetDocTempFilename(ByVal szFilename As String) As String
        Try
            Dim retVal As String = String.Empty

            ' A gzipped name uses its inner extension plus ".gz". "scan.pdf.gz" loses ".gz", the
            ' temp name is built for ".pdf", and ".gz" is appended to it. Other names simply keep
            ' their own extension.
            If Path.GetExtension(szFilename).ToUpper = ".GZ" Then
                Dim RawSzFilename As String = szFilename.Replace(".gz", "")
                retVal = GetTempFileName(Path.GetExtension(RawSzFilename)) & ".gz"
            Else
                retVal = GetTempFileName(Path.GetExtension(szFilename))
            End If

            Return retVal

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

End Class
