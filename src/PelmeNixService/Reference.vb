' Defines serializable data contracts for connection credentials, document search criteria and a
' collection of documents with their approvals, assignments, contributors, links and notes. Each
' type keeps its state in private backing fields and exposes it through DataMember properties, so
' the data-contract serializer reads and writes through the properties. Every data-member setter
' compares the incoming value with the stored one. Only when they differ does it store the value
' and call RaisePropertyChanged, which fires PropertyChanged for bound listeners. ExtensionData
' keeps members that arrive in a payload but are not declared here, so a read-then-write round
' trip carries them along.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.Serialization

Namespace PelmeNixService
    
    ''' <summary>
    ''' Holds ConnectionString, IPAddress, UserName and Password as one serializable unit; the four
    ''' values are independent, and nothing here validates them or ties them to each other.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsToken", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsToken
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this holder out of formatter-based serialization under the
        ''' Serializable attribute; only the data-contract path uses it through the ExtensionData
        ''' property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization accept a payload that lacks this
        ''' field, leaving it Nothing instead of failing; the same holds for every field marked this
        ''' way below.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConnectionStringField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IPAddressField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PasswordField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserNameField As String
        
        ''' <summary>
        ''' The setter stores the value without raising PropertyChanged, unlike the data members,
        ''' and Browsable(False) hides the property from property grids.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ConnectionString() As String
            Get
                Return Me.ConnectionStringField
            End Get
            Set
                ' ReferenceEquals compares string instances, not text. Assigning the same instance
                ' does nothing, and Nothing replacing Nothing does nothing. A different instance
                ' with identical text, such as a newly built "abc" replacing a stored "abc", still
                ' counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.ConnectionStringField, value) <> true) Then
                    Me.ConnectionStringField = value
                    Me.RaisePropertyChanged("ConnectionString")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IPAddress() As String
            Get
                Return Me.IPAddressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IPAddressField, value) <> true) Then
                    Me.IPAddressField = value
                    Me.RaisePropertyChanged("IPAddress")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Password() As String
            Get
                Return Me.PasswordField
            End Get
            Set
                ' Password is a data member like the others, so its value is written into every
                ' serialized clsToken alongside the user name.
                If (Object.ReferenceEquals(Me.PasswordField, value) <> true) Then
                    Me.PasswordField = value
                    Me.RaisePropertyChanged("Password")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UserName() As String
            Get
                Return Me.UserNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UserNameField, value) <> true) Then
                    Me.UserNameField = value
                    Me.RaisePropertyChanged("UserName")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters can call this
        ''' unconditionally. Protected restricts raising the event to this class and types derived
        ''' from it, and the sender passed is always Me.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Because this is a Structure, assigning it or passing it ByVal copies every field, including
    ''' the PropertyChanged handler list. A setter called on a copy changes only that copy and
    ''' notifies whichever handlers were attached when the copy was made. The contract Name includes
    ''' a dot, so the name used on the wire differs from the VB type name.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="basConstants.Document_Search_String", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Structure basConstantsDocument_Search_String
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nAppointIDField As Integer
        
        ''' <summary>
        ''' The category is an enum; when the payload does not supply it, the field holds the enum's
        ''' zero value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nDocCatIDField As basConstantsDocLinkCategoryEnum
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nDocIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nDocQualifierIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nLocationIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nPatientIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nVisitIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szCurrentUserField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szDocTypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szStatusField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property nAppointID() As Integer
            Get
                Return Me.nAppointIDField
            End Get
            Set
                ' Integer.Equals compares values. Setting nAppointID from 5 to 5 changes nothing
                ' and raises nothing, while 5 to 7 stores 7 and raises "nAppointID". An unset ID
                ' reads as 0.
                If (Me.nAppointIDField.Equals(value) <> true) Then
                    Me.nAppointIDField = value
                    Me.RaisePropertyChanged("nAppointID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property nDocCatID() As basConstantsDocLinkCategoryEnum
            Get
                Return Me.nDocCatIDField
            End Get
            Set
                ' Equals on the enum compares the underlying values, so reassigning the member
                ' already stored raises no event.
                If (Me.nDocCatIDField.Equals(value) <> true) Then
                    Me.nDocCatIDField = value
                    Me.RaisePropertyChanged("nDocCatID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property nDocID() As Integer
            Get
                Return Me.nDocIDField
            End Get
            Set
                If (Me.nDocIDField.Equals(value) <> true) Then
                    Me.nDocIDField = value
                    Me.RaisePropertyChanged("nDocID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property nDocQualifierID() As Integer
            Get
                Return Me.nDocQualifierIDField
            End Get
            Set
                If (Me.nDocQualifierIDField.Equals(value) <> true) Then
                    Me.nDocQualifierIDField = value
                    Me.RaisePropertyChanged("nDocQualifierID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property nLocationID() As Integer
            Get
                Return Me.nLocationIDField
            End Get
            Set
                If (Me.nLocationIDField.Equals(value) <> true) Then
                    Me.nLocationIDField = value
                    Me.RaisePropertyChanged("nLocationID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property nPatientID() As Integer
            Get
                Return Me.nPatientIDField
            End Get
            Set
                If (Me.nPatientIDField.Equals(value) <> true) Then
                    Me.nPatientIDField = value
                    Me.RaisePropertyChanged("nPatientID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property nVisitID() As Integer
            Get
                Return Me.nVisitIDField
            End Get
            Set
                If (Me.nVisitIDField.Equals(value) <> true) Then
                    Me.nVisitIDField = value
                    Me.RaisePropertyChanged("nVisitID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szCurrentUser() As String
            Get
                Return Me.szCurrentUserField
            End Get
            Set
                ' Unlike the Integer members above, the string members use reference comparison,
                ' with the same instance-versus-text behavior as in clsToken.
                If (Object.ReferenceEquals(Me.szCurrentUserField, value) <> true) Then
                    Me.szCurrentUserField = value
                    Me.RaisePropertyChanged("szCurrentUser")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szDocType() As String
            Get
                Return Me.szDocTypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.szDocTypeField, value) <> true) Then
                    Me.szDocTypeField = value
                    Me.RaisePropertyChanged("szDocType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szStatus() As String
            Get
                Return Me.szStatusField
            End Get
            Set
                If (Object.ReferenceEquals(Me.szStatusField, value) <> true) Then
                    Me.szStatusField = value
                    Me.RaisePropertyChanged("szStatus")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This is Public here, whereas the classes make it Protected. Any caller holding the
        ''' structure can raise PropertyChanged with any name, including one that matches no
        ''' property.
        ''' </summary>
        Public Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Structure
    
    ''' <summary>
    ''' Wraps a single array of documents. Its contract namespace differs from that of clsToken and
    ''' the search structure, so its serialized element names differ from theirs.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocument_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Class clsDocument_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' When a payload omits Documents, the array stays Nothing rather than empty, so code
        ''' iterating it has to handle Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentsField() As clsDocument_Object
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Documents() As clsDocument_Object()
            Get
                Return Me.DocumentsField
            End Get
            Set
                ' The check compares array references. Changing elements inside the stored array
                ' raises nothing, while assigning a different array object raises "Documents" even
                ' if it holds the same elements.
                If (Object.ReferenceEquals(Me.DocumentsField, value) <> true) Then
                    Me.DocumentsField = value
                    Me.RaisePropertyChanged("Documents")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds five attached lists to clsDocument. ExtensionData, PropertyChanged and
    ''' RaisePropertyChanged are not declared here, so the setters below depend on the
    ''' RaisePropertyChanged that clsDocument provides.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocument_Object", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses")>  _
    Public Class clsDocument_Object
        Inherits clsDocument
        
        ''' <summary>
        ''' Each list field is Nothing until set or deserialized; an omitted list and an empty one
        ''' are distinct states.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ApprovalListField() As clsDocumentApproval
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AssignmentListField() As clsDocumentAssignment
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContributorListField() As clsDocumentContributor
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LinkListField() As clsDocumentLink
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NoteListField() As clsDocumentNote
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ApprovalList() As clsDocumentApproval()
            Get
                Return Me.ApprovalListField
            End Get
            Set
                ' As with Documents, only assigning a different array object counts as a change;
                ' editing an approval inside the current array raises nothing for ApprovalList.
                If (Object.ReferenceEquals(Me.ApprovalListField, value) <> true) Then
                    Me.ApprovalListField = value
                    Me.RaisePropertyChanged("ApprovalList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AssignmentList() As clsDocumentAssignment()
            Get
                Return Me.AssignmentListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AssignmentListField, value) <> true) Then
                    Me.AssignmentListField = value
                    Me.RaisePropertyChanged("AssignmentList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContributorList() As clsDocumentContributor()
            Get
                Return Me.ContributorListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContributorListField, value) <> true) Then
                    Me.ContributorListField = value
                    Me.RaisePropertyChanged("ContributorList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LinkList() As clsDocumentLink()
            Get
                Return Me.LinkListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LinkListField, value) <> true) Then
                    Me.LinkListField = value
                    Me.RaisePropertyChanged("LinkList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NoteList() As clsDocumentNote()
            Get
                Return Me.NoteListField
            End Get
            Set
                ' Switching NoteList between Nothing and an empty array is a reference change, so
                ' it raises "NoteList" even though neither value holds a note.
                If (Object.ReferenceEquals(Me.NoteListField, value) <> true) Then
                    Me.NoteListField = value
                    Me.RaisePropertyChanged("NoteList")
                End If
            End Set
        End Property
    End Class
End Namespace
