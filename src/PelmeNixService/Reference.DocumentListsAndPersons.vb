' Defines the client-side data contracts that DataContractSerializer uses to carry document lists,
' person lists and a person search record to and from the PelmeNixService endpoint.
' clsDocument_List_Objects wraps an array of clsDocument_List_Object, each holding a
' clsDocumentFields and a clsDocumentLinkFields, while clsPersons wraps an array of clsPerson.
' Apart from clsPerson, the types keep their values in private backing fields and expose them
' through DataMember properties whose setters raise PropertyChanged only when the stored value
' changes. Unrecognised incoming members are kept in ExtensionData so they survive a round trip.
' basConstantsPerson_Search_String is a value type, so each copy carries its own fields and its
' own event subscribers.
Option Strict On
Option Explicit On


Namespace PelmeNixService
    
    ''' <summary>
    ''' The Name and Namespace set the XML element name and namespace that the serializer reads and
    ''' writes, so they must match what the service sends. The document types sit in the
    ''' DocumentClasses sub-namespace, unlike the person types below. Renaming the VB class has no
    ''' effect on the wire while these values stay the same.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="clsDocument_List_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Class clsDocument_List_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' DataContractSerializer fills this with members it finds in incoming data that this
        ''' contract does not declare, and writes them back out on re-serialization. NonSerialized
        ''' keeps the field out of formatters driven by SerializableAttribute.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a SerializableAttribute-based formatter accept a stream that lacks
        ''' this field. When the list is absent from the incoming data, the field stays Nothing
        ''' rather than becoming an empty array, so callers must test for Nothing before iterating.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentListField() As clsDocument_List_Object
        
        ''' <summary>
        ''' Browsable(False) hides this member from property grids, since it only serves
        ''' IExtensibleDataObject.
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
        Public Property DocumentList() As clsDocument_List_Object()
            Get
                Return Me.DocumentListField
            End Get
            Set
                ' The test compares references, not contents. Assigning a different array raises
                ' PropertyChanged even if its elements are identical, while changing elements
                ' inside the current array raises nothing because the property is never set.
                If (Object.ReferenceEquals(Me.DocumentListField, value) <> true) Then
                    Me.DocumentListField = value
                    Me.RaisePropertyChanged("DocumentList")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter in this class calls this. It is Protected, so derived types can signal
        ''' their own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the hidden delegate field VB creates for the PropertyChanged
            ' event. Copying it into a local means a handler removed on another thread between the
            ' Nothing test and the call cannot turn the call into a null invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, so setters still update the field but
            ' send no notification.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One entry of the document list. Its two parts are separate DataMembers, so either can arrive
    ''' as Nothing independently of the other.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="clsDocument_List_Object", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Class clsDocument_List_Object
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentFeildsField As clsDocumentFields
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentLinkFeildsField As clsDocumentLinkFields
        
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
        ''' DataMember sets no Name, so the wire member name is the property name DocumentFeilds.
        ''' Renaming the property without adding Name:="DocumentFeilds" would change what the
        ''' serializer looks for.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentFeilds() As clsDocumentFields
            Get
                Return Me.DocumentFeildsField
            End Get
            Set
                ' This uses the same reference test as DocumentList. A different clsDocumentFields
                ' instance raises the event, while edits made inside the current instance never
                ' pass through this setter.
                If (Object.ReferenceEquals(Me.DocumentFeildsField, value) <> true) Then
                    Me.DocumentFeildsField = value
                    Me.RaisePropertyChanged("DocumentFeilds")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentLinkFeilds() As clsDocumentLinkFields
            Get
                Return Me.DocumentLinkFeildsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentLinkFeildsField, value) <> true) Then
                    Me.DocumentLinkFeildsField = value
                    Me.RaisePropertyChanged("DocumentLinkFeilds")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' The wire name contains a dot, which a VB identifier cannot hold, so the type is named
    ''' without it; the serializer matches on the contract name. Because this is a Structure,
    ''' assigning it or passing it ByVal copies every field, including the event's delegate field. A
    ''' copy therefore notifies the same handlers, but setter calls on the copy leave the original
    ''' unchanged.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="basConstants.Person_Search_String", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Structure basConstantsPerson_Search_String
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This field is part of the value too, so a copied structure carries the same unknown
        ''' members back to the service.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A default structure holds 0 here and Nothing in every string field, so 0 is what gets
        ''' sent when no ID has been set.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private nPersonIDField As Integer
        
        ''' <summary>
        ''' The birthdate is carried as a string. This type applies no parsing or format check to
        ''' it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szBirthdateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szFirstNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szLastNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szPhoneNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szPolicyNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private szSSNField As String
        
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
        Public Property nPersonID() As Integer
            Get
                Return Me.nPersonIDField
            End Get
            Set
                ' Integer uses Equals, a value comparison. Setting 5 when the field already holds
                ' 5 raises nothing, while setting 5 over 0 raises PropertyChanged("nPersonID").
                If (Me.nPersonIDField.Equals(value) <> true) Then
                    Me.nPersonIDField = value
                    Me.RaisePropertyChanged("nPersonID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szBirthdate() As String
            Get
                Return Me.szBirthdateField
            End Get
            Set
                ' Strings use a reference comparison. Assigning a separately built string with the
                ' same text as the current one still raises PropertyChanged, whereas assigning
                ' Nothing over Nothing does not.
                If (Object.ReferenceEquals(Me.szBirthdateField, value) <> true) Then
                    Me.szBirthdateField = value
                    Me.RaisePropertyChanged("szBirthdate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szFirstName() As String
            Get
                Return Me.szFirstNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.szFirstNameField, value) <> true) Then
                    Me.szFirstNameField = value
                    Me.RaisePropertyChanged("szFirstName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szLastName() As String
            Get
                Return Me.szLastNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.szLastNameField, value) <> true) Then
                    Me.szLastNameField = value
                    Me.RaisePropertyChanged("szLastName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szPhoneNumber() As String
            Get
                Return Me.szPhoneNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.szPhoneNumberField, value) <> true) Then
                    Me.szPhoneNumberField = value
                    Me.RaisePropertyChanged("szPhoneNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szPolicyNumber() As String
            Get
                Return Me.szPolicyNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.szPolicyNumberField, value) <> true) Then
                    Me.szPolicyNumberField = value
                    Me.RaisePropertyChanged("szPolicyNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property szSSN() As String
            Get
                Return Me.szSSNField
            End Get
            Set
                If (Object.ReferenceEquals(Me.szSSNField, value) <> true) Then
                    Me.szSSNField = value
                    Me.RaisePropertyChanged("szSSN")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event's delegate is stored inside the structure, so subscribers attach to one
        ''' particular copy of the value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This is Public rather than Protected because a Structure cannot declare Protected
        ''' members. As a result, any caller can raise PropertyChanged with any name, including
        ''' names that match no property.
        ''' </summary>
        Public Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Structure
    
    ''' <summary>
    ''' The person list types live in the PelmeNixService namespace itself, not in DocumentClasses.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="clsPersons", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Class clsPersons
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The same Nothing-when-absent rule as DocumentListField applies here. The elements are
        ''' clsPerson, whose data all comes from clsPersonFields.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PersonsField() As clsPerson
        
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
        Public Property Persons() As clsPerson()
            Get
                Return Me.PersonsField
            End Get
            Set
                ' This is again a reference test. Replacing the array raises
                ' PropertyChanged("Persons"), while editing a clsPerson inside it does not.
                If (Object.ReferenceEquals(Me.PersonsField, value) <> true) Then
                    Me.PersonsField = value
                    Me.RaisePropertyChanged("Persons")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This uses the same copy-then-invoke pattern as clsDocument_List_Objects, for the same
        ''' reason.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' clsPerson declares no members of its own. Its wire name is clsPerson in the PelmeNixService
    ''' namespace, while all of its data comes from clsPersonFields.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="clsPerson", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Class clsPerson
        Inherits clsPersonFields
    End Class
End Namespace
