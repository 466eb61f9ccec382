' Defines the data shapes exchanged with the PelmeNixService endpoint for four readings: pain
' level, pulse, oximetry and respiration. Each reading comes as a pair. A *Fields class holds the
' members and change notification, and an empty subclass is named by the base as a known type, so
' the serializer accepts the subclass wherever the base is declared. Every class carries a
' data-contract name and one shared XML namespace, so an instance serializes to the element and
' member names the service expects. A property setter stores its value and raises PropertyChanged
' through the class's own RaisePropertyChanged, but only when the new value differs from the
' current one.
Namespace PelmeNixService
    
    ''' <summary>
    ''' Holds one pain-level record. The contract name and namespace in the attribute, not the VB
    ''' class name, are what appear on the wire. Renaming the class is therefore harmless, while
    ''' changing either string stops it matching the service. KnownType(clsPainLevel) lets a
    ''' clsPainLevel arrive where a clsPainLevelFields is declared; without it the
    ''' DataContractSerializer rejects the subclass.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsPainLevelFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsPainLevel))>  _
    Public Class clsPainLevelFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this field out of the formatter-based serialization that
        ''' SerializableAttribute enables. The data-contract serializer reaches unknown members
        ''' through the ExtensionData property instead, so they survive only that path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a formatter stream that lacks this field deserialize without error,
        ''' and the field keeps its default: Nothing for strings and 0 for the Integer and Decimal
        ''' members below. On the data-contract path, DataMember leaves IsRequired at false, so a
        ''' missing element is tolerated there too.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' A Decimal keeps the scale it was given, so 7 and 7.0 are stored and serialized as
        ''' written. No range is enforced here; any limits on the value belong to the caller or the
        ''' service.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PainLevelField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PainLevelIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' Round-trip store for elements the service sends that this contract does not declare. The
        ''' serializer fills it on read and writes it back on the next send, so those members are
        ''' not dropped when the object is sent back. Browsable(false) hides it from property grids.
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
        ''' Dates travel as plain strings. Nothing here parses or validates them, so the format is
        ''' whatever the sender supplied, and any comparison or sorting on this value is textual.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CreatedDate() As String
            Get
                Return Me.CreatedDateField
            End Get
            Set
                ' Strings are compared by reference, not content. Example: the field holds "a" and
                ' a different String instance also containing "a" is assigned. The field is
                ' replaced and PropertyChanged fires although the text is unchanged. Assigning the
                ' same instance, or Nothing when the field is already Nothing, does nothing.
                If (Object.ReferenceEquals(Me.CreatedDateField, value) <> true) Then
                    Me.CreatedDateField = value
                    Me.RaisePropertyChanged("CreatedDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DateTaken() As String
            Get
                Return Me.DateTakenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DateTakenField, value) <> true) Then
                    Me.DateTakenField = value
                    Me.RaisePropertyChanged("DateTaken")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PainLevel() As Decimal
            Get
                Return Me.PainLevelField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. Example: with the field
                ' at 1.0, assigning 1.00 counts as equal. The field keeps 1.0, no event fires, and
                ' the later serialized text stays 1.0 rather than 1.00.
                If (Me.PainLevelField.Equals(value) <> true) Then
                    Me.PainLevelField = value
                    Me.RaisePropertyChanged("PainLevel")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PainLevelID() As Integer
            Get
                Return Me.PainLevelIDField
            End Get
            Set
                ' Integer.Equals is a plain value check. Zero, the default when the member is
                ' absent from a message, is treated like any other value, so setting 0 on a fresh
                ' object raises no event.
                If (Me.PainLevelIDField.Equals(value) <> true) Then
                    Me.PainLevelIDField = value
                    Me.RaisePropertyChanged("PainLevelID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PatientID() As Integer
            Get
                Return Me.PatientIDField
            End Get
            Set
                If (Me.PatientIDField.Equals(value) <> true) Then
                    Me.PatientIDField = value
                    Me.RaisePropertyChanged("PatientID")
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
        ''' Handlers run synchronously inside the setter, after the field has been assigned, so they
        ''' read the new value through the getter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so subclasses can notify for members they add. VB's RaiseEvent does nothing
        ''' when no handler is subscribed, so setters need no null check. A handler that throws
        ''' propagates out of the setter after the new value is already stored.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds no members; it exists as the concrete contract type named clsPainLevel, which the base
    ''' lists as a known type. Its inherited members serialize under the base contract's namespace,
    ''' which here is the same one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsPainLevel", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsPainLevel
        Inherits clsPainLevelFields
    End Class
    
    ''' <summary>
    ''' Declared before its base class; VB resolves types in a namespace regardless of order, so
    ''' this placement has no effect. Like clsPainLevel, it adds nothing and only supplies the
    ''' clsPulse contract name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsPulse", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsPulse
        Inherits clsPulseFields
    End Class
    
    ''' <summary>
    ''' Pulse reading with the same layout as clsPainLevelFields, plus an Irregular member. The
    ''' field classes share no base type, so a change to the common pattern must be repeated in each
    ''' one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsPulseFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsPulse))>  _
    Public Class clsPulseFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' Stored as Integer rather than Boolean, so any integer passes through unchecked; the
        ''' meaning of each value is set by the service, not by this class.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IrregularField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PulseField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PulseIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' Each instance owns its own extension store. Copying properties onto another object does
        ''' not carry these unknown members along; only passing the same instance does.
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
                ' Assigning Nothing over a stored string is a reference change, so it clears the
                ' value and raises the event.
                If (Object.ReferenceEquals(Me.CreatedDateField, value) <> true) Then
                    Me.CreatedDateField = value
                    Me.RaisePropertyChanged("CreatedDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DateTaken() As String
            Get
                Return Me.DateTakenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DateTakenField, value) <> true) Then
                    Me.DateTakenField = value
                    Me.RaisePropertyChanged("DateTaken")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Irregular() As Integer
            Get
                Return Me.IrregularField
            End Get
            Set
                ' The unchanged-value guard means writing the same number repeatedly raises at
                ' most one event, for the first write that differs.
                If (Me.IrregularField.Equals(value) <> true) Then
                    Me.IrregularField = value
                    Me.RaisePropertyChanged("Irregular")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PatientID() As Integer
            Get
                Return Me.PatientIDField
            End Get
            Set
                If (Me.PatientIDField.Equals(value) <> true) Then
                    Me.PatientIDField = value
                    Me.RaisePropertyChanged("PatientID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Pulse() As Decimal
            Get
                Return Me.PulseField
            End Get
            Set
                ' Pulse is Decimal, so fractional values survive the round trip. As with
                ' PainLevel, a value that differs only in trailing zeros is not treated as a
                ' change.
                If (Me.PulseField.Equals(value) <> true) Then
                    Me.PulseField = value
                    Me.RaisePropertyChanged("Pulse")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PulseID() As Integer
            Get
                Return Me.PulseIDField
            End Get
            Set
                If (Me.PulseIDField.Equals(value) <> true) Then
                    Me.PulseIDField = value
                    Me.RaisePropertyChanged("PulseID")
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
        ''' This instance holds its subscribers, so a long-lived object keeps its handlers' targets
        ''' reachable until they unsubscribe.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The name passed is not checked against the class's properties, so each setter must pass
        ''' its own property's exact name for listeners that filter by name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Oximetry reading and the largest of the four contracts. Besides the shared patient, user and
    ''' date members, it carries LPM, OnOxygen and State. It uses the same known-type pairing, with
    ''' clsOximetry as the accepted subclass.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsOximetryFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsOximetry))>  _
    Public Class clsOximetryFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' Integer, so only whole numbers can be held or sent for LPM.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LPMField As Integer
        
        ''' <summary>
        ''' Integer member with no range check. Zero is both the default for an absent element and a
        ''' value a caller may set, so this class cannot tell the two apart.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OnOxygenField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OximetryField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OximetryIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        ''' <summary>
        ''' Free-text member; Nothing is the default when the element is missing from the message.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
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
                ' Reference comparison: a string built by concatenation or read from elsewhere is
                ' typically a new instance, so such an assignment raises the event even when the
                ' text matches.
                If (Object.ReferenceEquals(Me.CreatedDateField, value) <> true) Then
                    Me.CreatedDateField = value
                    Me.RaisePropertyChanged("CreatedDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DateTaken() As String
            Get
                Return Me.DateTakenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DateTakenField, value) <> true) Then
                    Me.DateTakenField = value
                    Me.RaisePropertyChanged("DateTaken")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LPM() As Integer
            Get
                Return Me.LPMField
            End Get
            Set
                If (Me.LPMField.Equals(value) <> true) Then
                    Me.LPMField = value
                    Me.RaisePropertyChanged("LPM")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OnOxygen() As Integer
            Get
                Return Me.OnOxygenField
            End Get
            Set
                If (Me.OnOxygenField.Equals(value) <> true) Then
                    Me.OnOxygenField = value
                    Me.RaisePropertyChanged("OnOxygen")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Oximetry() As Decimal
            Get
                Return Me.OximetryField
            End Get
            Set
                ' Oximetry is Decimal, so 98 and 98.0 compare equal. Switching between them is not
                ' reported, and the first scale stored is kept.
                If (Me.OximetryField.Equals(value) <> true) Then
                    Me.OximetryField = value
                    Me.RaisePropertyChanged("Oximetry")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OximetryID() As Integer
            Get
                Return Me.OximetryIDField
            End Get
            Set
                If (Me.OximetryIDField.Equals(value) <> true) Then
                    Me.OximetryIDField = value
                    Me.RaisePropertyChanged("OximetryID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PatientID() As Integer
            Get
                Return Me.PatientIDField
            End Get
            Set
                If (Me.PatientIDField.Equals(value) <> true) Then
                    Me.PatientIDField = value
                    Me.RaisePropertyChanged("PatientID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property State() As String
            Get
                Return Me.StateField
            End Get
            Set
                ' State goes through the same reference check, so clearing it with Nothing
                ' notifies, while re-assigning the stored instance does not.
                If (Object.ReferenceEquals(Me.StateField, value) <> true) Then
                    Me.StateField = value
                    Me.RaisePropertyChanged("State")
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
        ''' Declared in this class, so a subclass cannot raise it directly with RaiseEvent and must
        ''' go through RaisePropertyChanged.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Builds a new PropertyChangedEventArgs on each call, and the sender is always this
        ''' instance, even when a subclass makes the call.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Respiration reading with six data members, the same count as clsPainLevelFields, with
    ''' Respiration as its measured value. The known-type attribute pairs it with clsRespiration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsRespirationFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsRespiration))>  _
    Public Class clsRespirationFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        ''' <summary>
        ''' Decimal field. Its default of 0 after deserializing a message that omits Respiration is
        ''' indistinguishable from a reading of 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespirationField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespirationIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DateTaken() As String
            Get
                Return Me.DateTakenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DateTakenField, value) <> true) Then
                    Me.DateTakenField = value
                    Me.RaisePropertyChanged("DateTaken")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PatientID() As Integer
            Get
                Return Me.PatientIDField
            End Get
            Set
                If (Me.PatientIDField.Equals(value) <> true) Then
                    Me.PatientIDField = value
                    Me.RaisePropertyChanged("PatientID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Respiration() As Decimal
            Get
                Return Me.RespirationField
            End Get
            Set
                ' Equality is on value, not representation: assigning 12 over a stored 12.00
                ' raises no event and leaves 12.00 in place.
                If (Me.RespirationField.Equals(value) <> true) Then
                    Me.RespirationField = value
                    Me.RaisePropertyChanged("Respiration")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RespirationID() As Integer
            Get
                Return Me.RespirationIDField
            End Get
            Set
                ' Like the other ID members, RespirationID is stored as given and this class
                ' assigns none itself, so a new object carries 0 until a caller or the service
                ' sets it.
                If (Me.RespirationIDField.Equals(value) <> true) Then
                    Me.RespirationIDField = value
                    Me.RaisePropertyChanged("RespirationID")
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
        ''' Notification covers only calls through the setters; a direct write to a backing field
        ''' inside the class would not be reported.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Concrete subclass closing the fourth pair. The base's KnownType attribute is what lets the
    ''' serializer choose it when a message names the clsRespiration contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsRespiration", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsRespiration
        Inherits clsRespirationFields
    End Class
    
End Namespace
