' Holds the data shapes exchanged with the service for five kinds of document record: approvals,
' assignments, contributors, links and notes. Each class pairs private backing fields with public
' properties that the data contract serializer reads and writes by name. Every data setter
' compares the incoming value with the stored one before storing it and raising PropertyChanged,
' so bound views refresh only when the value differs (by reference for strings, by value for
' integers). Each class also keeps an ExtensionData slot, which the serializer fills with any
' elements the contract does not declare and writes back out, so a record keeps those elements
' through a round trip. No class validates or converts its values: every date travels as a string
' and the flag-like members as integers.
Option Strict On
Option Explicit On


Namespace PelmeNixService
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentApprovalFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocumentApproval))>  _
    Partial Public Class clsDocumentApprovalFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Marked NonSerialized, so formatter-based serialization (honouring the Serializable
        ''' attribute) skips it and any unknown members it holds are dropped on that path; only the
        ''' data contract serializer fills and writes it, through the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization accept a stream that lacks this
        ''' field, leaving it Nothing instead of failing. The date is kept as raw text with no
        ''' parsing, so its format is whatever the other side sent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ApprovalDateField As String
        
        ''' <summary>
        ''' Integer fields default to 0 when absent from the incoming data, so a stored 0 cannot be
        ''' told apart from a value that was never sent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ApprovalIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentLinkCatIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VerificationKeyField As String
        
        ''' <summary>
        ''' Browsable(False) hides this from designers and property grids. The setter stores without
        ''' comparing or raising PropertyChanged, because only the serializer is expected to assign
        ''' it when it meets members the contract does not declare.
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
        ''' No Name, Order or IsRequired is given, so the wire name is the property name, members go
        ''' out in alphabetical order, and a missing element leaves the field at its default.
        ''' Renaming this property therefore changes the wire contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ApprovalDate() As String
            Get
                Return Me.ApprovalDateField
            End Get
            Set
                ' Strings are compared by reference, not content. If the field holds "A" and a
                ' different string instance that also reads "A" is assigned, ReferenceEquals is
                ' False, so the field is replaced and the event fires anyway; assigning Nothing
                ' over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.ApprovalDateField, value) <> true) Then
                    Me.ApprovalDateField = value
                    Me.RaisePropertyChanged("ApprovalDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ApprovalID() As Integer
            Get
                Return Me.ApprovalIDField
            End Get
            Set
                ' Integers compare by value: with ApprovalID at 5, assigning 5 does nothing, while
                ' assigning 7 stores 7 and raises PropertyChanged with "ApprovalID".
                If (Me.ApprovalIDField.Equals(value) <> true) Then
                    Me.ApprovalIDField = value
                    Me.RaisePropertyChanged("ApprovalID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentLinkCatID() As Integer
            Get
                Return Me.DocumentLinkCatIDField
            End Get
            Set
                If (Me.DocumentLinkCatIDField.Equals(value) <> true) Then
                    Me.DocumentLinkCatIDField = value
                    Me.RaisePropertyChanged("DocumentLinkCatID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' UserID is a string here even though it is named as an identifier, so it follows the
        ''' reference comparison rule rather than the numeric one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UserID() As String
            Get
                Return Me.UserIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UserIDField, value) <> true) Then
                    Me.UserIDField = value
                    Me.RaisePropertyChanged("UserID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VerificationKey() As String
            Get
                Return Me.VerificationKeyField
            End Get
            Set
                ' The key is stored and returned unchanged; nothing in this class checks, trims or
                ' derives it.
                If (Object.ReferenceEquals(Me.VerificationKeyField, value) <> true) Then
                    Me.VerificationKeyField = value
                    Me.RaisePropertyChanged("VerificationKey")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run synchronously inside the setter that changed the value, on the caller's
        ''' thread, before that setter returns.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived or partial code can raise the event for these properties. The name
        ''' passed must match the property name exactly, or bound listeners will not refresh;
        ''' RaiseEvent does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<summary>
    '''Document assignment class
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentAssignmentFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocumentAssignment))>  _
    Partial Public Class clsDocumentAssignmentFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The assignment contract follows the same pattern as the approval one, under its own
        ''' contract name; its KnownType entry lets the serializer accept clsDocumentAssignment
        ''' wherever this contract is expected.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' AssignedBy and AssignedTo are free strings; nothing ties them to any user list or
        ''' requires them to differ.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AssignedByField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AssignedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AssignedToField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AssignmentIDField As Integer
        
        ''' <summary>
        ''' Completed is an Integer with no range check, so any value the service sends is kept as
        ''' is.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompletedField As Integer
        
        ''' <summary>
        ''' CompletedDate is held apart from Completed; setting either leaves the other untouched,
        ''' so keeping them consistent is up to the caller.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompletedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentIDField As Integer
        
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
        ''' With alphabetical member ordering, this property is written first, then AssignedDate,
        ''' AssignedTo, AssignmentID, Completed, CompletedDate and DocumentID, which matches the
        ''' declaration order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AssignedBy() As String
            Get
                Return Me.AssignedByField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AssignedByField, value) <> true) Then
                    Me.AssignedByField = value
                    Me.RaisePropertyChanged("AssignedBy")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AssignedDate() As String
            Get
                Return Me.AssignedDateField
            End Get
            Set
                ' Reference comparison again: passing the same string object back in is a no-op,
                ' while a freshly built copy with identical text still counts as a change.
                If (Object.ReferenceEquals(Me.AssignedDateField, value) <> true) Then
                    Me.AssignedDateField = value
                    Me.RaisePropertyChanged("AssignedDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AssignedTo() As String
            Get
                Return Me.AssignedToField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AssignedToField, value) <> true) Then
                    Me.AssignedToField = value
                    Me.RaisePropertyChanged("AssignedTo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AssignmentID() As Integer
            Get
                Return Me.AssignmentIDField
            End Get
            Set
                If (Me.AssignmentIDField.Equals(value) <> true) Then
                    Me.AssignmentIDField = value
                    Me.RaisePropertyChanged("AssignmentID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Completed() As Integer
            Get
                Return Me.CompletedField
            End Get
            Set
                ' Setting Completed from 0 to 1 raises "Completed" once; setting it to 1 again
                ' raises nothing, because Integer.Equals finds the values equal.
                If (Me.CompletedField.Equals(value) <> true) Then
                    Me.CompletedField = value
                    Me.RaisePropertyChanged("Completed")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CompletedDate() As String
            Get
                Return Me.CompletedDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CompletedDateField, value) <> true) Then
                    Me.CompletedDateField = value
                    Me.RaisePropertyChanged("CompletedDate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each class keeps its own DocumentID backing field, so the same document number on an
        ''' assignment and on a note are separate values with no link between them here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same event helper as the approval class; each class declares its own copy, so a handler
        ''' attached to one record type never hears changes on another.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<summary>
    '''This class defines the variables associated with a document contributor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentContributorFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocumentContributor))>  _
    Partial Public Class clsDocumentContributorFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The contributor contract is the smallest of these shapes: a date string, two integers
        ''' and a user string, plus the extension slot.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The contribution date is opaque text; sorting or comparing two of these compares
        ''' strings, not dates.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContributionDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContributorIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' The serializer assigns this before the data members are exposed to callers, and writes
        ''' the unknown elements back out when the object is serialized again, provided it was not
        ''' replaced in between.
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
        Public Property ContributionDate() As String
            Get
                Return Me.ContributionDateField
            End Get
            Set
                ' Assigning Nothing when the field already holds a string counts as a change and
                ' raises "ContributionDate".
                If (Object.ReferenceEquals(Me.ContributionDateField, value) <> true) Then
                    Me.ContributionDateField = value
                    Me.RaisePropertyChanged("ContributionDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContributorID() As Integer
            Get
                Return Me.ContributorIDField
            End Get
            Set
                ' A contributor ID of 0 is accepted and, on a fresh object, raises no event
                ' because the field already defaults to 0.
                If (Me.ContributorIDField.Equals(value) <> true) Then
                    Me.ContributorIDField = value
                    Me.RaisePropertyChanged("ContributorID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UserID() As String
            Get
                Return Me.UserIDField
            End Get
            Set
                ' UserID uses reference comparison like every other string setter here, so
                ' repeated assignment of equal text built at runtime can fire the event each time.
                If (Object.ReferenceEquals(Me.UserIDField, value) <> true) Then
                    Me.UserIDField = value
                    Me.RaisePropertyChanged("UserID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' PropertyChanged is the only notification this class offers; there is no changing event
        ''' and no way to cancel an assignment.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<summary>
    '''This class defines the variables associated with a document link.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentLinkFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocumentLink))>  _
    Partial Public Class clsDocumentLinkFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The link contract carries the most members of the five; its KnownType entry lets
        ''' clsDocumentLink be deserialized where this contract is expected.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentCatIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentIDField As Integer
        
        ''' <summary>
        ''' DocumentLedgerPosition is a plain Integer with no range or uniqueness check; negative
        ''' values and duplicates across links are all accepted.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentLedgerPositionField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentLinkIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentNameField As String
        
        ''' <summary>
        ''' DocumentQualifierID is a String despite its name, so unlike the Integer ID members it
        ''' defaults to Nothing and compares by reference.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentQualifierIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentTypeField As String
        
        ''' <summary>
        ''' IsLive is an Integer, not a Boolean; the setter accepts any value, so code reading it
        ''' must decide what non-zero values mean.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsLiveField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LastPrintedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' Unknown elements sent for a link are kept here instead of being thrown away, and are
        ''' written back when the object is sent again.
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
        Public Property CreatedDate() As String
            Get
                Return Me.CreatedDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CreatedDateField, value) <> true) Then
                    Me.CreatedDateField = value
                    Me.RaisePropertyChanged("CreatedDate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A change of category raises "DocumentCatID" only when the new number differs; for
        ''' example, 3 to 3 is silent and 3 to 4 fires once.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentCatID() As Integer
            Get
                Return Me.DocumentCatIDField
            End Get
            Set
                If (Me.DocumentCatIDField.Equals(value) <> true) Then
                    Me.DocumentCatIDField = value
                    Me.RaisePropertyChanged("DocumentCatID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentLedgerPosition() As Integer
            Get
                Return Me.DocumentLedgerPositionField
            End Get
            Set
                ' Ledger position changes are reported one property at a time, so reordering
                ' several links raises one event per link whose position actually changed.
                If (Me.DocumentLedgerPositionField.Equals(value) <> true) Then
                    Me.DocumentLedgerPositionField = value
                    Me.RaisePropertyChanged("DocumentLedgerPosition")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentLinkID() As Integer
            Get
                Return Me.DocumentLinkIDField
            End Get
            Set
                If (Me.DocumentLinkIDField.Equals(value) <> true) Then
                    Me.DocumentLinkIDField = value
                    Me.RaisePropertyChanged("DocumentLinkID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentName() As String
            Get
                Return Me.DocumentNameField
            End Get
            Set
                ' The document name is stored exactly as given; no trimming or empty-string check
                ' is done, and an empty string counts as a value distinct from Nothing.
                If (Object.ReferenceEquals(Me.DocumentNameField, value) <> true) Then
                    Me.DocumentNameField = value
                    Me.RaisePropertyChanged("DocumentName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentQualifierID() As String
            Get
                Return Me.DocumentQualifierIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentQualifierIDField, value) <> true) Then
                    Me.DocumentQualifierIDField = value
                    Me.RaisePropertyChanged("DocumentQualifierID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsLive() As Integer
            Get
                Return Me.IsLiveField
            End Get
            Set
                ' Switching IsLive between 0 and 1 raises "IsLive" on each switch; assigning the
                ' current value again is ignored.
                If (Me.IsLiveField.Equals(value) <> true) Then
                    Me.IsLiveField = value
                    Me.RaisePropertyChanged("IsLive")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LastPrintedDate() As String
            Get
                Return Me.LastPrintedDateField
            End Get
            Set
                ' LastPrintedDate starts as Nothing on a new object, and stays so after
                ' deserialization when the element is absent.
                If (Object.ReferenceEquals(Me.LastPrintedDateField, value) <> true) Then
                    Me.LastPrintedDateField = value
                    Me.RaisePropertyChanged("LastPrintedDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UserID() As String
            Get
                Return Me.UserIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UserIDField, value) <> true) Then
                    Me.UserIDField = value
                    Me.RaisePropertyChanged("UserID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Consumers that bind to a link object see one PropertyChanged per changed member, with
        ''' the member name as the argument.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The propertyName strings in this class are literals, so renaming a property without
        ''' updating its literal leaves listeners watching the old name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<summary>
    '''This class defines the variables associated with a document note.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsDocumentNoteFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService.DocumentClasses"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsDocumentNote))>  _
    Partial Public Class clsDocumentNoteFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The note contract keeps the same structure as the others: backing fields, change-checked
        ''' properties, the extension slot and the event helper.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreationDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NoteIDField As Integer
        
        ''' <summary>
        ''' Note text can be any length or Nothing; the class imposes no limit and stores the
        ''' caller's string object as given.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NoteTextField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' As in the other classes, the setter raises no event, so views bound to a note do not
        ''' refresh when only extension data changes.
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
        Public Property CreationDate() As String
            Get
                Return Me.CreationDateField
            End Get
            Set
                ' CreationDate is text like the other dates here, so any format, including an
                ' empty string, is accepted and kept.
                If (Object.ReferenceEquals(Me.CreationDateField, value) <> true) Then
                    Me.CreationDateField = value
                    Me.RaisePropertyChanged("CreationDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NoteID() As Integer
            Get
                Return Me.NoteIDField
            End Get
            Set
                ' NoteID uses Integer.Equals, so the event fires only when the numeric value
                ' actually moves, for example 12 to 13 but not 12 to 12.
                If (Me.NoteIDField.Equals(value) <> true) Then
                    Me.NoteIDField = value
                    Me.RaisePropertyChanged("NoteID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NoteText() As String
            Get
                Return Me.NoteTextField
            End Get
            Set
                ' Reference comparison means editing text elsewhere and assigning a new string
                ' always raises "NoteText", even when the edit left the text unchanged.
                If (Object.ReferenceEquals(Me.NoteTextField, value) <> true) Then
                    Me.NoteTextField = value
                    Me.RaisePropertyChanged("NoteText")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UserID() As String
            Get
                Return Me.UserIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UserIDField, value) <> true) Then
                    Me.UserIDField = value
                    Me.RaisePropertyChanged("UserID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event is declared per class to satisfy INotifyPropertyChanged; no base class shares
        ''' it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This is the single path every data setter in the note class uses to notify listeners, so
        ''' any new data property should call it after storing its field.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
