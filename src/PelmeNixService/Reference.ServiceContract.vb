' Declares the wire contracts a Windows Communication Foundation client uses to call a document
' and person service. It defines three enums serialized as data contracts and the iPelmeNixHttp
' service contract, which a generated proxy or a ChannelFactory implements. Every operation except
' CreateToken takes a TokenString as its first argument, followed by IDs, paths, search values or
' whole objects. Operations return strings, booleans or cls types defined by the service. The
' enums travel inside those objects and search values, so their names must stay in step with the
' service's definitions.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace PelmeNixService
    
    ''' <summary>
    ''' The Name property supplies the contract name the service uses, so the VB type name can
    ''' change freely, but the data contract name and namespace must match the service exactly or
    ''' deserialization fails. Each member is sent by its name, not its number: C_LEDGER_CATEGORY
    ''' goes out as the text C_LEDGER_CATEGORY, so renaming a member breaks interoperation even if
    ''' its value stays 6.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="basConstants.DocLinkCategoryEnum", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum basConstantsDocLinkCategoryEnum
        
        ''' <summary>
        ''' Zero is what an unset field of this type holds, so a newly created object carrying this
        ''' enum serializes as C_NONE rather than failing.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_NONE = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_PERSON_CATEGORY = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_CARRIER_CATEGORY = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_PROVIDER_CATEGORY = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_REFERRAL_CATEGORY = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_APPOINT_CATEGORY = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_LEDGER_CATEGORY = 6
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_OPERATOR_CATEGORY = 7
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_CHARGE_CATEGORY = 8
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_STATEMENT_CATEGORY = 9
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_LOCATION_CATEGORY = 10
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_CPT_CATEGORY = 11
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_APPTTYPE_CATEGORY = 12
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_FILECABINET_CATEGORY = 13
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_VITALS_CATEGORY = 14
        
        ''' <summary>
        ''' The mixed casing is part of the wire name, and member names are matched
        ''' case-sensitively, so changing it to all capitals would stop values from round-tripping
        ''' with the service.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_Injection_CATEGORY = 15
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_NOTE_CATEGORY = 16
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_RELATIVE_CATEGORY = 17
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_ALLERGY_CATEGORY = 18
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_RECORDSRELEASE_CATEGORY = 19
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_HIPAARELEASE_CATEGORY = 20
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_EMPLOYER_CATEGORY = 21
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_EQUIPMENT_CATEGORY = 22
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_VISIT_CATEGORY = 23
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_RESOURCES_CATEGORY = 24
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_NONPHYSRESOURCE_CATEGORY = 25
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_TECHNICIAN_CATEGORY = 26
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_DIAGNOSIS_CATEGORY = 27
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_AUTHORIZATION_CATEGORY = 28
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_LAB_CATEGORY = 29
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_APPTLINE_CATEGORY = 30
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_DOCUMENT_CATEGORY = 31
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_DRUG_CATEGORY = 32
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_LAB_CODES_CATEGORY = 33
    End Enum
    
    ''' <summary>
    ''' No member has the value zero, so a field of this type left at its default of 0 is not a
    ''' declared member, and the DataContractSerializer throws when serializing it; set
    ''' C_SCAN_DOCUMENT or C_EXAM_DOCUMENT before sending.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="basConstants.Doc_Source_Type", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum basConstantsDoc_Source_Type
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_SCAN_DOCUMENT = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_EXAM_DOCUMENT = 2
    End Enum
    
    <System.Runtime.Serialization.DataContractAttribute(Name:="basConstants.Public_Or_Private_Mode", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum basConstantsPublic_Or_Private_Mode
        
        ''' <summary>
        ''' As the zero member, this is what an unset field of this type sends.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PublicAndPrivate = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        IsPrivate = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        IsPublic = 2
    End Enum
    
    ''' <summary>
    ''' ConfigurationName is the contract name the client's endpoint configuration must reference;
    ''' if it changes, endpoints declared under the old name no longer match this interface. Every
    ''' operation is synchronous request-reply, so each call blocks until the service replies or the
    ''' binding's timeout expires.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="PelmeNixService.iPelmeNixHttp")>  _
    Public Interface iPelmeNixHttp
        
        ''' <summary>
        ''' WCF routes the request by Action and matches the reply by ReplyAction, both formed as
        ''' contract name plus operation name, with Response appended for the reply, and both must
        ''' match the service's declaration. CreateToken is the only operation without a TokenString
        ''' parameter; it takes a clsToken and returns a String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/CreateToken", ReplyAction:="http://tempuri.org/iPelmeNixHttp/CreateTokenResponse")>  _
        Function CreateToken(ByVal oToken As clsToken) As String
        
        ''' <summary>
        ''' Returns the image as a String, located by an integer document ID;
        ''' GetDocumentImageFromFile below does the same but locates it by a file name and path.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/GetDocumentImageFromDocID", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetDocumentImageFromDocIDResponse")>  _
        Function GetDocumentImageFromDocID(ByVal TokenString As String, ByVal DocID As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/GetDocumentImageFromFile", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetDocumentImageFromFileResponse")>  _
        Function GetDocumentImageFromFile(ByVal TokenString As String, ByVal DocumentFileNameAndPath As String) As String
        
        ''' <summary>
        ''' The image goes in as a string in ImageB64, the mirror of the two Get operations above,
        ''' and the outcome comes back as a String rather than a Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/SaveDocumentImageToStore", ReplyAction:="http://tempuri.org/iPelmeNixHttp/SaveDocumentImageToStoreResponse")>  _
        Function SaveDocumentImageToStore(ByVal TokenString As String, ByVal ImageB64 As String, ByVal TargetFileNameAndPath As String) As String
        
        ''' <summary>
        ''' Both search operations take the same basConstantsDocument_Search_String type but return
        ''' different result types, clsDocument_Objects here and clsDocument_List_Objects for
        ''' GetVisitDocumentsList.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/GetDocument_Objects", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetDocument_ObjectsResponse")>  _
        Function GetDocument_Objects(ByVal TokenString As String, ByVal SearchString As basConstantsDocument_Search_String) As clsDocument_Objects
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/GetVisitDocumentsList", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetVisitDocumentsListResponse")>  _
        Function GetVisitDocumentsList(ByVal TokenString As String, ByVal SearchString As basConstantsDocument_Search_String) As clsDocument_List_Objects
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/GetDocument", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetDocumentResponse")>  _
        Function GetDocument(ByVal TokenString As String, ByVal DocID As Integer) As clsDocument
        
        ''' <summary>
        ''' UpdateDocument and InsertDocument each take a whole clsDocument and report the outcome
        ''' only as a Boolean, so any detail about a failure has to come from elsewhere.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/UpdateDocument", ReplyAction:="http://tempuri.org/iPelmeNixHttp/UpdateDocumentResponse")>  _
        Function UpdateDocument(ByVal TokenString As String, ByVal Document_Class As clsDocument) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/InsertDocument", ReplyAction:="http://tempuri.org/iPelmeNixHttp/InsertDocumentResponse")>  _
        Function InsertDocument(ByVal TokenString As String, ByVal Document_Class As clsDocument) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/DeleteFileByFileNameFromDocumentStore", ReplyAction:="http://tempuri.org/iPelmeNixHttp/DeleteFileByFileNameFromDocumentStoreResponse")>  _
        Function DeleteFileByFileNameFromDocumentStore(ByVal TokenString As String, ByVal FilenameAndPath As String) As String
        
        ''' <summary>
        ''' DocID is a String here, whereas GetDocument and GetDocumentImageFromDocID take an
        ''' Integer, so callers holding an integer ID must convert it before calling this operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/DeleteFileByIDFromDocumentStore", ReplyAction:="http://tempuri.org/iPelmeNixHttp/DeleteFileByIDFromDocumentStoreResponse")>  _
        Function DeleteFileByIDFromDocumentStore(ByVal TokenString As String, ByVal DocID As String) As String
        
        ''' <summary>
        ''' Takes the current and target paths and, like both delete operations, returns a String
        ''' rather than a Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/RenameDocument", ReplyAction:="http://tempuri.org/iPelmeNixHttp/RenameDocumentResponse")>  _
        Function RenameDocument(ByVal TokenString As String, ByVal CurrentFileNameAndPath As String, ByVal TargetFileNameAndPath As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/GetPersons", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetPersonsResponse")>  _
        Function GetPersons(ByVal TokenString As String, ByVal SearchString As basConstantsPerson_Search_String) As clsPersons
        
        ''' <summary>
        ''' Keys on an integer Patient_ID, unlike GetPersons, which takes a
        ''' basConstantsPerson_Search_String value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/iPelmeNixHttp/GetPersonVitals", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetPersonVitalsResponse")>  _
        Function GetPersonVitals(ByVal TokenString As String, ByVal Patient_ID As Integer) As clsVitals
    End Interface
    
End Namespace
