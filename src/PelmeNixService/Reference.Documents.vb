' Defines the data-contract types a client uses to exchange document records with a service:
' clsDocumentFields holds every document value as a property, and clsDocument plus several
' DocumentClasses types derive from a base and add only a constructor. Values travel through the
' DataContractSerializer by the contract names and namespaces in the attributes, so those strings,
' not the VB class names, decide whether a message matches. Each property setter stores a changed
' value and raises PropertyChanged, so a bound UI sees edits one property at a time. Any XML
' members this client does not know are kept in ExtensionData and sent back when the object is
' serialized again.
Option Strict On
Option Explicit On


Namespace PelmeNixService
    
    ''' <summary>
    ''' The contract name and namespace set here are what go on the wire, so renaming the VB class
    ''' is harmless but changing these strings breaks matching with the service. The two KnownType
    ''' entries let the serializer accept a clsDocument or clsDocument_Object where a
    ''' clsDocumentFields is declared; a derived type not listed here would fail to deserialize
    ''' through this base. Serializable lets the same object also go through the runtime's
    ''' formatter-based serialization, which is why the fields carry OptionalField and NonSerialized
    ''' markers.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocument_Object)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocument)),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsDocumentFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the unknown XML members captured during deserialization so they survive a round
        ''' trip. NonSerialized keeps this holder out of formatter-based serialization; the data
        ''' contract path reads it only through the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization succeed when an older stream lacks
        ''' this field; it is then left at its default, False here. Every backing field below
        ''' carries the same marker, so a missing value never raises an error and simply stays at
        ''' False, 0, Nothing or the enum's zero value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AllowEditField As Boolean
        
        ''' <summary>
        ''' Dates in this class are held as plain strings and are never parsed or validated here;
        ''' whatever text the service sends is stored and passed back unchanged, and Nothing stays
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ApprovalDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ApprovedByField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ArchiveBatchIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CategoryField As Integer
        
        ''' <summary>
        ''' An enum field starts at the enum's underlying zero, which may not match any named
        ''' member; a received number outside the named members is still stored as the enum type
        ''' without complaint.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompanyTypeField As basConstantsCompany_Type
        
        ''' <summary>
        ''' Kept as an Integer rather than a Boolean, so any whole number the service sends is
        ''' stored as it came; this class gives no meaning to particular values.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Compression_EncryptedField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Compression_PrefixField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Compression_RatioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Compression_SuffixField As String
        
        ''' <summary>
        ''' Like CompanyTypeField, this enum-typed field is compared in its setter with Equals, so
        ''' only a different underlying value raises a change notification.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocSourceTypeField As basConstantsDoc_Source_Type
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentCategoryField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentCurrentUserField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentFilenameField As String
        
        ''' <summary>
        ''' An Integer identifier defaulting to 0, so a freshly constructed object and one whose ID
        ''' was never sent both read 0; nothing here distinguishes the two cases.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentLastUpdatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentLedgerPositionField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentNoteField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentPathField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentScanDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentStatusField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentTypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EHRControlIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FileNameAndPathField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsLiveField As Boolean
        
        ''' <summary>
        ''' Despite its name this is not a Boolean but an enum value, so code testing it must
        ''' compare against that enum's members rather than True or False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsPrivateField As basConstantsPublic_Or_Private_Mode
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MasterIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OriginalIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RemovedFromLiveField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RequiresApprovalField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RevisionIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SetAsLiveField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Text_EncodingField As String
        
        ''' <summary>
        ''' A string payload held and transmitted as is; this class does no encoding, compression or
        ''' size check on it, whatever the neighbouring Compression_ and Text_Encoding values say.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private XmlStringField As String
        
        ''' <summary>
        ''' An Integer rather than a Boolean, stored independently of XmlStringField; changing one
        ''' never updates the other, so callers must keep them consistent themselves.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Xml_String_CompressedField As Integer
        
        ''' <summary>
        ''' The data contract serializer builds instances without running this constructor, so any
        ''' setup added here would be skipped for objects received from the service; it only runs
        ''' when client code creates an object with New.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Implements IExtensibleDataObject: the serializer fills this with members it could not
        ''' map on read and writes them back out on the next serialization, so data from a newer
        ''' contract is not lost by passing through this client. Browsable(False) hides it from
        ''' property grids and designers.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember with no arguments serializes the property under its own name, not required
        ''' and emitted even at its default; with no Order given, members are written in
        ''' alphabetical order, which the member list in this class already follows.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AllowEdit() As Boolean
            Get
                Return Me.AllowEditField
            End Get
            Set
                ' Boolean Equals compares values, so assigning the current value is a no-op with
                ' no event; for example, setting False on a new object leaves it untouched and
                ' raises nothing, while setting True stores it and raises PropertyChanged for
                ' "AllowEdit".
                If (Me.AllowEditField.Equals(value) <> true) Then
                    Me.AllowEditField = value
                    Me.RaisePropertyChanged("AllowEdit")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' String properties in this class store the reference given, including Nothing, without
        ''' trimming or copying checks.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ApprovalDate() As String
            Get
                Return Me.ApprovalDateField
            End Get
            Set
                ' The check compares object identity, not text: assigning the very same string
                ' instance raises nothing, but assigning a separate string with the same
                ' characters still counts as a change, stores the new reference and raises
                ' PropertyChanged; going from Nothing to Nothing raises nothing.
                If (Object.ReferenceEquals(Me.ApprovalDateField, value) <> true) Then
                    Me.ApprovalDateField = value
                    Me.RaisePropertyChanged("ApprovalDate")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ApprovedBy() As String
            Get
                Return Me.ApprovedByField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ApprovedByField, value) <> true) Then
                    Me.ApprovedByField = value
                    Me.RaisePropertyChanged("ApprovedBy")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ArchiveBatchID() As Integer
            Get
                Return Me.ArchiveBatchIDField
            End Get
            Set
                ' Integer Equals compares numeric values, so setting 5 over an existing 5 raises
                ' no event, while 5 over 0 stores it and raises PropertyChanged for
                ' "ArchiveBatchID".
                If (Me.ArchiveBatchIDField.Equals(value) <> true) Then
                    Me.ArchiveBatchIDField = value
                    Me.RaisePropertyChanged("ArchiveBatchID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Category() As Integer
            Get
                Return Me.CategoryField
            End Get
            Set
                If (Me.CategoryField.Equals(value) <> true) Then
                    Me.CategoryField = value
                    Me.RaisePropertyChanged("Category")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CompanyType() As basConstantsCompany_Type
            Get
                Return Me.CompanyTypeField
            End Get
            Set
                ' Enum values are compared by their underlying number, so two names sharing a
                ' value would count as equal and raise no event.
                If (Me.CompanyTypeField.Equals(value) <> true) Then
                    Me.CompanyTypeField = value
                    Me.RaisePropertyChanged("CompanyType")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Compression_Encrypted() As Integer
            Get
                Return Me.Compression_EncryptedField
            End Get
            Set
                If (Me.Compression_EncryptedField.Equals(value) <> true) Then
                    Me.Compression_EncryptedField = value
                    Me.RaisePropertyChanged("Compression_Encrypted")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The three Compression_ string properties are independent; setting one never touches the
        ''' others or the XmlString payload.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Compression_Prefix() As String
            Get
                Return Me.Compression_PrefixField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Compression_PrefixField, value) <> true) Then
                    Me.Compression_PrefixField = value
                    Me.RaisePropertyChanged("Compression_Prefix")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Compression_Ratio() As String
            Get
                Return Me.Compression_RatioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Compression_RatioField, value) <> true) Then
                    Me.Compression_RatioField = value
                    Me.RaisePropertyChanged("Compression_Ratio")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Compression_Suffix() As String
            Get
                Return Me.Compression_SuffixField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Compression_SuffixField, value) <> true) Then
                    Me.Compression_SuffixField = value
                    Me.RaisePropertyChanged("Compression_Suffix")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocSourceType() As basConstantsDoc_Source_Type
            Get
                Return Me.DocSourceTypeField
            End Get
            Set
                If (Me.DocSourceTypeField.Equals(value) <> true) Then
                    Me.DocSourceTypeField = value
                    Me.RaisePropertyChanged("DocSourceType")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentCategory() As Integer
            Get
                Return Me.DocumentCategoryField
            End Get
            Set
                If (Me.DocumentCategoryField.Equals(value) <> true) Then
                    Me.DocumentCategoryField = value
                    Me.RaisePropertyChanged("DocumentCategory")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentCurrentUser() As String
            Get
                Return Me.DocumentCurrentUserField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentCurrentUserField, value) <> true) Then
                    Me.DocumentCurrentUserField = value
                    Me.RaisePropertyChanged("DocumentCurrentUser")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentDate() As String
            Get
                Return Me.DocumentDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentDateField, value) <> true) Then
                    Me.DocumentDateField = value
                    Me.RaisePropertyChanged("DocumentDate")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentFilename() As String
            Get
                Return Me.DocumentFilenameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentFilenameField, value) <> true) Then
                    Me.DocumentFilenameField = value
                    Me.RaisePropertyChanged("DocumentFilename")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event names passed in these setters are literal strings, so renaming a property
        ''' without updating its string makes listeners see a name that no longer exists.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentID() As Integer
            Get
                Return Me.DocumentIDField
            End Get
            Set
                If (Me.DocumentIDField.Equals(value) <> true) Then
                    Me.DocumentIDField = value
                    Me.RaisePropertyChanged("DocumentID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentLastUpdatedDate() As String
            Get
                Return Me.DocumentLastUpdatedDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentLastUpdatedDateField, value) <> true) Then
                    Me.DocumentLastUpdatedDateField = value
                    Me.RaisePropertyChanged("DocumentLastUpdatedDate")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentLedgerPosition() As Integer
            Get
                Return Me.DocumentLedgerPositionField
            End Get
            Set
                If (Me.DocumentLedgerPositionField.Equals(value) <> true) Then
                    Me.DocumentLedgerPositionField = value
                    Me.RaisePropertyChanged("DocumentLedgerPosition")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentName() As String
            Get
                Return Me.DocumentNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentNameField, value) <> true) Then
                    Me.DocumentNameField = value
                    Me.RaisePropertyChanged("DocumentName")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentNote() As String
            Get
                Return Me.DocumentNoteField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentNoteField, value) <> true) Then
                    Me.DocumentNoteField = value
                    Me.RaisePropertyChanged("DocumentNote")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentPath() As String
            Get
                Return Me.DocumentPathField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentPathField, value) <> true) Then
                    Me.DocumentPathField = value
                    Me.RaisePropertyChanged("DocumentPath")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentScanDate() As String
            Get
                Return Me.DocumentScanDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentScanDateField, value) <> true) Then
                    Me.DocumentScanDateField = value
                    Me.RaisePropertyChanged("DocumentScanDate")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentStatus() As String
            Get
                Return Me.DocumentStatusField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentStatusField, value) <> true) Then
                    Me.DocumentStatusField = value
                    Me.RaisePropertyChanged("DocumentStatus")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentType() As String
            Get
                Return Me.DocumentTypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentTypeField, value) <> true) Then
                    Me.DocumentTypeField = value
                    Me.RaisePropertyChanged("DocumentType")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EHRControlID() As Integer
            Get
                Return Me.EHRControlIDField
            End Get
            Set
                If (Me.EHRControlIDField.Equals(value) <> true) Then
                    Me.EHRControlIDField = value
                    Me.RaisePropertyChanged("EHRControlID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FileNameAndPath() As String
            Get
                Return Me.FileNameAndPathField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FileNameAndPathField, value) <> true) Then
                    Me.FileNameAndPathField = value
                    Me.RaisePropertyChanged("FileNameAndPath")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsLive is a Boolean while SetAsLive and RemovedFromLive are separate strings; none of
        ''' the setters updates another, so nothing here keeps them in agreement.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsLive() As Boolean
            Get
                Return Me.IsLiveField
            End Get
            Set
                If (Me.IsLiveField.Equals(value) <> true) Then
                    Me.IsLiveField = value
                    Me.RaisePropertyChanged("IsLive")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsPrivate() As basConstantsPublic_Or_Private_Mode
            Get
                Return Me.IsPrivateField
            End Get
            Set
                ' The comparison is on the enum's underlying value, so only a real change of mode
                ' raises a notification for "IsPrivate".
                If (Me.IsPrivateField.Equals(value) <> true) Then
                    Me.IsPrivateField = value
                    Me.RaisePropertyChanged("IsPrivate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' MasterID, OriginalID and RevisionID are independent Integers defaulting to 0; this class
        ''' keeps no link or ordering rule among them.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MasterID() As Integer
            Get
                Return Me.MasterIDField
            End Get
            Set
                If (Me.MasterIDField.Equals(value) <> true) Then
                    Me.MasterIDField = value
                    Me.RaisePropertyChanged("MasterID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OriginalID() As Integer
            Get
                Return Me.OriginalIDField
            End Get
            Set
                If (Me.OriginalIDField.Equals(value) <> true) Then
                    Me.OriginalIDField = value
                    Me.RaisePropertyChanged("OriginalID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RemovedFromLive() As String
            Get
                Return Me.RemovedFromLiveField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RemovedFromLiveField, value) <> true) Then
                    Me.RemovedFromLiveField = value
                    Me.RaisePropertyChanged("RemovedFromLive")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RequiresApproval() As Boolean
            Get
                Return Me.RequiresApprovalField
            End Get
            Set
                ' Same value-comparison rule as AllowEdit: only a flip between True and False
                ' raises PropertyChanged for "RequiresApproval".
                If (Me.RequiresApprovalField.Equals(value) <> true) Then
                    Me.RequiresApprovalField = value
                    Me.RaisePropertyChanged("RequiresApproval")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RevisionID() As Integer
            Get
                Return Me.RevisionIDField
            End Get
            Set
                If (Me.RevisionIDField.Equals(value) <> true) Then
                    Me.RevisionIDField = value
                    Me.RaisePropertyChanged("RevisionID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SetAsLive() As String
            Get
                Return Me.SetAsLiveField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SetAsLiveField, value) <> true) Then
                    Me.SetAsLiveField = value
                    Me.RaisePropertyChanged("SetAsLive")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Text_Encoding() As String
            Get
                Return Me.Text_EncodingField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Text_EncodingField, value) <> true) Then
                    Me.Text_EncodingField = value
                    Me.RaisePropertyChanged("Text_Encoding")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property XmlString() As String
            Get
                Return Me.XmlStringField
            End Get
            Set
                If (Object.ReferenceEquals(Me.XmlStringField, value) <> true) Then
                    Me.XmlStringField = value
                    Me.RaisePropertyChanged("XmlString")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Xml_String_Compressed() As Integer
            Get
                Return Me.Xml_String_CompressedField
            End Get
            Set
                ' Compared as a number like the other Integer properties, so any change of value,
                ' not just between 0 and 1, raises PropertyChanged for "Xml_String_Compressed".
                If (Me.Xml_String_CompressedField.Equals(value) <> true) Then
                    Me.Xml_String_CompressedField = value
                    Me.RaisePropertyChanged("Xml_String_Compressed")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Implements INotifyPropertyChanged for data binding; every DataMember setter in this
        ''' class raises it after storing a changed value, one event per changed property.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived classes can raise notifications under the same event. VB's
        ''' RaiseEvent does nothing when no handler is attached, so setters work on objects nobody
        ''' is listening to, such as freshly deserialized ones.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds no members, so it carries exactly the contract of clsDocumentFields, under its own
    ''' contract name in the same namespace. Its KnownType entry lets a clsDocument_Object be
    ''' received where a clsDocument is declared.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocument_Object)),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocument", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsDocument
        Inherits clsDocumentFields
        
        ''' <summary>
        ''' As with the base class, this constructor only runs for objects created in client code,
        ''' not for those the serializer builds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Its contract namespace is one segment deeper than clsDocument's, ending in DocumentClasses,
    ''' so on the wire it sits in a different XML namespace from the document types above; it adds
    ''' nothing beyond its base except a constructor.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentApproval", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses")>  _
    Public Class clsDocumentApproval
        Inherits clsDocumentApprovalFields
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Follows the same pattern as clsDocumentApproval: a contract name and DocumentClasses
    ''' namespace over its base type, with a constructor as its only member.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentAssignment", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses")>  _
    Public Class clsDocumentAssignment
        Inherits clsDocumentAssignmentFields
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Only the contract name and its base type differ from the other DocumentClasses types here;
    ''' all data comes from the base class.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentContributor", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses")>  _
    Public Class clsDocumentContributor
        Inherits clsDocumentContributorFields
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape as the other DocumentClasses types: the attributes set the wire name and
    ''' namespace, and the class adds only a constructor over its base.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentLink", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses")>  _
    Public Class clsDocumentLink
        Inherits clsDocumentLinkFields
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Like its siblings, it declares no KnownType entries, so only this exact type is expected
    ''' where it is declared in a contract.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentNote", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses")>  _
    Public Class clsDocumentNote
        Inherits clsDocumentNoteFields
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
End Namespace
