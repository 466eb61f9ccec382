''' <summary>
''' Holds one document record as public fields: identifiers, file name and path, dates kept as
''' strings, status and approval details, an XML payload with compression and encoding markers, FTP
''' credentials and live/private flags. A new instance takes szDocumentPath from szGIImagePath at
''' construction. Because the string is copied then, later changes to that global do not reach
''' existing instances. Clear resets each field, but it sets szDocumentPath to "" rather than to
''' szGIImagePath. A cleared instance therefore differs from a fresh one in its path, while
''' nIsPrivate returns to IsPrivate in both cases.
''' </summary>
Public Class clsDocumentFields

    Public nDocumentID As Integer = 0
    Public nCompanyType As Integer = 0
    Public szDocumentFileName As String = ""
    Public szDocumentPath As String = szGIImagePath
    Public szDocumentName As String = ""
    Public szDocumentType As String = ""
    Public dtpDocumentDate As String = ""
    Public szDocumentNote As String = ""
    Public dtpDocumentScanDate As String = ""
    Public szFilenameAndPath As String = ""
    Public nDocumentLedgerPosition As Integer = 0
    Public szDocumentLastUpdatedDate As String = ""
    Public szDocumentStatus As String = ""
    Public szDocumentCurrentUser As String = ""
    Public szApprovedby As String = ""
    Public szApprovalDate As String = ""
    Public nEHRControlID As Integer = 0
    Public cDocsourceType As Doc_Source_Type = 0
    Public nOriginalID As Integer = 0
    Public nRevisionID As Integer = 0
    Public nMasterID As Integer = 0
    Public szXmlString As String = ""
    Public nArchiveBatchID As Integer = 0
    Public nDocumentCategory As Integer = 0
    Public nCategory As Integer = 0
    Public nFtpInd As Integer = 0
    Public szUserName As String = ""
    Public szPassword As String = ""
    Public nFtpMode As Integer = 0
    Public nXmlStringCompressed As Integer = 0
    Public szTextEncoding As String = ""
    Public szCompressedPrefix As String = ""
    Public szCompressedSuffix As String = ""
    Public nCompressionEncrypted As Integer = 0
    Public szCompressionRatio As String = ""
    Public bIsLive As Boolean = False
    Public szRemovedFromLive As String = ""
    Public szSetAsLive As String = ""
    Public bAllowEdit As String = False
    Public nIsPrivate As Public_Or_Private_Mode = Public_Or_Private_Mode.IsPrivate
    Public bRequiresApproval As Boolean = False


    Public Sub Clear()
        nDocumentID = 0
        nCompanyType = 0
        szDocumentFileName = ""
        szDocumentName = ""
        szDocumentPath = ""
        szDocumentType = ""
        dtpDocumentDate = ""
        szDocumentNote = ""
        dtpDocumentScanDate = ""
        szFilenameAndPath = ""
        nDocumentLedgerPosition = 0
        szDocumentLastUpdatedDate = ""
        szDocumentStatus = ""
        szDocumentCurrentUser = ""
        szApprovedby = ""
        szApprovalDate = ""
        nEHRControlID = 0
        cDocsourceType = 0
        nOriginalID = 0
        nRevisionID = 0
        nMasterID = 0
        szXmlString = ""
        nArchiveBatchID = 0
        nDocumentCategory = 0
        nCategory = 0
        nFtpInd = 0
        szUserName = ""
        szPassword = ""
        nFtpMode = 0
        nXmlStringCompressed = 0
        szTextEncoding = ""
        szCompressedPrefix = ""
        szCompressedSuffix = ""
        nCompressionEncrypted = 0
        szCompressionRatio = ""
        bIsLive = False
        szRemovedFromLive = ""
        szSetAsLive = ""
        bAllowEdit = False
        nIsPrivate = Public_Or_Private_Mode.IsPrivate
        bRequiresApproval = False
    End Sub
End Class
