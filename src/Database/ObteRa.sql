-- ObteRa database schema (SQL Server). The tables and columns the library reads and writes, and its
-- settings rows. NextDocumentID and NextMenuID belong to the index database (clsGlobalParameters.IndexDB);
-- create them there when it is a database of its own.

CREATE TABLE Document (
    DocID int NOT NULL PRIMARY KEY,
    CompanyType int NULL,
    DocFileName nvarchar(255) NULL,
    DocName nvarchar(255) NULL,
    DocType nvarchar(50) NULL,
    DocDate datetime NULL,
    DocScanDate datetime NULL,
    DocNote nvarchar(max) NULL,
    CreatedDate datetime NULL,
    CreatedUser nvarchar(50) NULL,
    LastUpdateDate datetime NULL,
    LastUpdateUser nvarchar(50) NULL,
    DocLedgerPosition int NULL,
    DocStatus nvarchar(50) NULL,
    DocCurrentUser nvarchar(50) NULL,
    ApprovedBy nvarchar(50) NULL,
    ApprovalDate datetime NULL,
    EHRControlID int NULL,
    DocSourceType int NULL,
    OriginalID int NULL,
    RevisionID int NULL,
    MasterID int NULL,
    Category int NULL,
    DocCategory int NULL,
    ArchiveBatchID int NULL,
    Linked int NULL,
    IsPrivate int NULL,
    RequiresApproval int NOT NULL DEFAULT 0
);

CREATE TABLE DocumentXml (
    DocID int NOT NULL PRIMARY KEY,
    XmlString nvarchar(max) NULL,
    XmlStringCompressed int NULL,
    TextEncoding nvarchar(50) NULL,
    CompressedPrefix nvarchar(50) NULL,
    CompressedSuffix nvarchar(50) NULL,
    CompressionEncrypted int NULL,
    CompressionRatio nvarchar(50) NULL
);

-- A document linked to a patient (DocCatID 1, DocQualifierID the patient), an appointment (5) or a
-- visit (23).
CREATE TABLE DocumentLink (
    DocLinkID int IDENTITY(1,1) PRIMARY KEY,
    DocID int NOT NULL,
    DocType nvarchar(50) NULL,
    DocQualifierID nvarchar(20) NULL,
    DocName nvarchar(255) NULL,
    DocCatID int NULL,
    DocLedgerPosition int NULL,
    IsLive int NOT NULL DEFAULT 0,
    RemovedFromLive datetime NULL,
    SetAsLive datetime NULL
);

CREATE TABLE DocArchiveBatch (
    BatchID int NOT NULL PRIMARY KEY,
    TargetPath nvarchar(255) NULL
);

CREATE TABLE DocumentAnnotation (
    ID int NOT NULL PRIMARY KEY,
    DocID int NOT NULL,
    AnnotateXML nvarchar(max) NULL,
    PageNumber int NULL,
    CreatedUser nvarchar(50) NULL,
    CreationDate datetime NULL,
    UpdateUser nvarchar(50) NULL,
    LastUpdateDate datetime NULL
);

CREATE TABLE DocumentType (
    DocCode nvarchar(50) NOT NULL PRIMARY KEY,
    DocDescription nvarchar(255) NULL,
    UserGenerated int NULL,
    DocForm int NULL,
    CompanyType int NULL,
    DocIcon nvarchar(255) NULL,
    LastUpdateDate datetime NULL,
    LastUpdateUser nvarchar(50) NULL,
    Inactive int NOT NULL DEFAULT 0,
    SignatureRequired int NULL,
    ApprovalRequired int NULL,
    GroupID int NULL,
    MultiLink int NULL,
    IncludePatInstr int NULL
);

CREATE TABLE DocumentForm (
    DocFormID int NOT NULL PRIMARY KEY,
    FormName nvarchar(255) NULL
);

CREATE TABLE DocumentCategory (
    CatID int NOT NULL PRIMARY KEY,
    CatName nvarchar(255) NULL,
    CompanyType int NULL
);

CREATE TABLE DocumentMenu (
    CatID int NOT NULL,
    DocCode nvarchar(50) NOT NULL
);

CREATE TABLE OperatorDocMenu (
    OperatorID nvarchar(50) NOT NULL,
    CatID int NOT NULL,
    CatName nvarchar(255) NULL,
    CompanyType int NULL
);

CREATE TABLE OperatorDocMenuItems (
    OperatorID nvarchar(50) NOT NULL,
    CatID int NOT NULL,
    DocCode nvarchar(50) NOT NULL
);

CREATE TABLE Appointment (
    ID int NOT NULL PRIMARY KEY,
    ApptDate datetime NULL
);

CREATE TABLE Preferences (
    CompressXMLStringDB int NOT NULL DEFAULT 0,
    CardScanSize int NULL
);

CREATE TABLE CompanyStylesheets (
    StylesheetName nvarchar(100) NOT NULL PRIMARY KEY,
    XSLtext nvarchar(max) NULL
);

CREATE TABLE DocDelete (
    DeleteDate datetime NULL,
    DocFileName nvarchar(255) NULL,
    DeleteUserID nvarchar(50) NULL,
    Reason nvarchar(50) NULL
);

CREATE TABLE SystemLog (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Action nvarchar(50) NULL,
    TableName nvarchar(100) NULL,
    UserID nvarchar(50) NULL,
    ActionDate datetime NULL,
    KeyValue nvarchar(100) NULL,
    TextValue nvarchar(max) NULL,
    PersonID int NULL,
    MachineName nvarchar(255) NULL,
    MachineIP nvarchar(50) NULL,
    VisitID int NULL
);

CREATE TABLE SystemLogSQLStatements (
    TableName nvarchar(100) NULL,
    UserID nvarchar(50) NULL,
    ActionDate datetime NULL,
    PersonID int NULL,
    MachineName nvarchar(255) NULL,
    MachineIP nvarchar(50) NULL,
    SQLString nvarchar(max) NULL
);

CREATE TABLE EMLog (
    PatientID int NULL,
    AppointmentID int NULL,
    UserID nvarchar(50) NULL,
    LogDate datetime NULL,
    CPTCode nvarchar(20) NULL,
    CPTID int NULL,
    MetCPTRequirements int NULL
);

CREATE TABLE TaskUserLog (
    TaskID int NULL,
    FromUser nvarchar(50) NULL,
    ToUser nvarchar(50) NULL,
    Transferdate datetime NULL
);

CREATE TABLE HL7ClientIF (
    AppName nvarchar(100) NOT NULL PRIMARY KEY,
    NextMsgID int NULL
);

-- Counters: one row each, claimed by GetNewID; an empty table is seeded with 1 on first use.
CREATE TABLE NextDocumentID (
    NextID int NOT NULL
);

CREATE TABLE NextMenuID (
    NextID int NOT NULL
);

-- Settings. CardScanSize is in KB: CheckImageSize accepts a file smaller than it.
INSERT INTO Preferences (CompressXMLStringDB, CardScanSize) VALUES (0, 500);

-- Renders an exam XML document (any root element) as an HTML page: each element a heading or a
-- labelled line.
INSERT INTO CompanyStylesheets (StylesheetName, XSLtext) VALUES ('Exam Document',
'<?xml version="1.0" encoding="utf-8"?>
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" indent="yes"/>
  <xsl:template match="/">
    <html>
      <head><title><xsl:value-of select="local-name(*)"/></title></head>
      <body>
        <h1><xsl:value-of select="local-name(*)"/></h1>
        <xsl:apply-templates select="*/*"/>
      </body>
    </html>
  </xsl:template>
  <xsl:template match="*[*]">
    <h2><xsl:value-of select="local-name()"/></h2>
    <xsl:apply-templates select="*"/>
  </xsl:template>
  <xsl:template match="*">
    <p><b><xsl:value-of select="local-name()"/>:</b><xsl:text> </xsl:text><xsl:value-of select="."/></p>
  </xsl:template>
</xsl:stylesheet>');
