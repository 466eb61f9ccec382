' Defines data contracts for vital-sign records exchanged with a remote service: a holder for an
' array of weight objects, plus blood pressure, blood sugar and head circumference records. Each
' record is split into a Fields base class that carries all the members and an empty derived
' class, which the base registers as a known type. The DataContractSerializer reads and writes
' each DataMember through its property, so deserialization runs the setters. Every DataMember
' setter that changes its backing field then raises PropertyChanged, so listeners such as data
' bindings see the new value. Elements the contract does not know are kept in ExtensionData, and a
' record that is read and written back out keeps them.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace PelmeNixService
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these trivial accessors. The contract Name
    ''' and Namespace, not the class name, are what the serializer matches on the wire, so renaming
    ''' the class is harmless but editing either attribute value stops it matching the service's
    ''' payloads.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsWeight_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsWeight_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements received from a newer contract that this class has no member for.
        ''' NonSerialized keeps it out of binary serialization; the DataContractSerializer handles
        ''' it through IExtensibleDataObject instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a binary stream that lacks this field still deserialize, leaving the
        ''' array Nothing. A missing XML element likewise leaves it Nothing, so callers must handle
        ''' Nothing as well as an empty array.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WeightObjectsField() As clsWeight
        
        ''' <summary>
        ''' Browsable(False) hides this plumbing property from property grids and designers. Its
        ''' setter raises no PropertyChanged because it is not user data.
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
        ''' The property exposes the field's array directly, so callers who edit elements in place
        ''' change this object's state without any notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WeightObjects() As clsWeight()
            Get
                Return Me.WeightObjectsField
            End Get
            Set
                ' The test is reference identity. Assigning the same array instance again raises
                ' nothing, even after its elements were edited, while assigning a new array with
                ' identical contents still raises WeightObjects.
                If (Object.ReferenceEquals(Me.WeightObjectsField, value) <> true) Then
                    Me.WeightObjectsField = value
                    Me.RaisePropertyChanged("WeightObjects")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' With no handlers attached, RaiseEvent does nothing, so objects built by the serializer
        ''' with no listeners pay nothing for the setter notifications.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived contract classes can raise notifications for their own members. It
        ''' runs synchronously on the setter's thread after the field is assigned, so handlers that
        ''' read the property see the new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds no members of its own; the serializer writes the base class's members under the base's
    ''' contract, followed by anything this type adds, which here is nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsVitals", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsVitals
        Inherits clsVitalFields
    End Class
    
    ''' <summary>
    ''' Empty subclass that gives the blood pressure record its own contract name. Its members come
    ''' entirely from clsBloodPressureFields, whose KnownType entry lets a clsBloodPressure arrive
    ''' where the base type is declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsBloodPressure", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsBloodPressure
        Inherits clsBloodPressureFields
    End Class
    
    ''' <summary>
    ''' KnownType tells the serializer it may meet clsBloodPressure wherever this base is declared.
    ''' Without it, a payload typed as the derived class would fail to deserialize against a
    ''' base-typed member.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsBloodPressureFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PelmeNixService.clsBloodPressure)),  _
     System.SerializableAttribute()>  _
    Public Class clsBloodPressureFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Integer fields default to 0 when the element is absent, so a missing BloodPressureID and
        ''' an explicit 0 cannot be told apart after deserialization.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloodPressureIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BodyPartField As String
        
        ''' <summary>
        ''' Dates are kept as strings with no parsing or validation, so any text the service sends,
        ''' including an empty string, is stored as is and format handling is left to the callers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CuffSizeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' Systolic and Diastolic are separate integers with no range or ordering check, so a
        ''' diastolic higher than the systolic is accepted unchanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DiastolicField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LocationTakenField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PositionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SystolicField As Integer
        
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
        
        ''' <summary>
        ''' DataMember entries with no Order are serialized in alphabetical order after base-class
        ''' members. Reordering these declarations therefore leaves the wire order unchanged, but
        ''' renaming a property changes the element name the service must send.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloodPressureID() As Integer
            Get
                Return Me.BloodPressureIDField
            End Get
            Set
                ' Integer.Equals compares values, so setting the current value again (for example
                ' 120 when the field already holds 120) raises no event.
                If (Me.BloodPressureIDField.Equals(value) <> true) Then
                    Me.BloodPressureIDField = value
                    Me.RaisePropertyChanged("BloodPressureID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BodyPart() As String
            Get
                Return Me.BodyPartField
            End Get
            Set
                ' String properties compare by reference, not by text. Setting "Left arm" when the
                ' field holds a different "Left arm" instance still raises BodyPart. Replacing
                ' Nothing with Nothing, or assigning the same instance, raises nothing.
                If (Object.ReferenceEquals(Me.BodyPartField, value) <> true) Then
                    Me.BodyPartField = value
                    Me.RaisePropertyChanged("BodyPart")
                End If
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
        Public Property CuffSize() As String
            Get
                Return Me.CuffSizeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CuffSizeField, value) <> true) Then
                    Me.CuffSizeField = value
                    Me.RaisePropertyChanged("CuffSize")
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
        Public Property Diastolic() As Integer
            Get
                Return Me.DiastolicField
            End Get
            Set
                If (Me.DiastolicField.Equals(value) <> true) Then
                    Me.DiastolicField = value
                    Me.RaisePropertyChanged("Diastolic")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LocationTaken() As String
            Get
                Return Me.LocationTakenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LocationTakenField, value) <> true) Then
                    Me.LocationTakenField = value
                    Me.RaisePropertyChanged("LocationTaken")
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
        Public Property Position() As String
            Get
                Return Me.PositionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PositionField, value) <> true) Then
                    Me.PositionField = value
                    Me.RaisePropertyChanged("Position")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Systolic() As Integer
            Get
                Return Me.SystolicField
            End Get
            Set
                If (Me.SystolicField.Equals(value) <> true) Then
                    Me.SystolicField = value
                    Me.RaisePropertyChanged("Systolic")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The user ID is a free string, unlike the integer PatientID. Both travel with every
        ''' record and are not checked against each other here.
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
        
        ''' <summary>
        ''' Listeners receive the property name as a string, so a handler that switches on names
        ''' must be updated whenever a property is renamed.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' A distinct copy of the base notification helper, so each record hierarchy raises its own
        ''' PropertyChanged event with itself as the sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Empty subclass providing the clsBloodSugar contract name. All fields, and their change
    ''' notifications, live in clsBloodSugarFields.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsBloodSugar", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsBloodSugar
        Inherits clsBloodSugarFields
    End Class
    
    ''' <summary>
    ''' Follows the same pattern as the blood pressure base: it carries the members, and KnownType
    ''' admits the empty derived class wherever this base is declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsBloodSugarFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PelmeNixService.clsBloodSugar)),  _
     System.SerializableAttribute()>  _
    Public Class clsBloodSugarFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Decimal keeps the reading exactly as the serializer parsed it, with no binary rounding.
        ''' No units or range are enforced here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloodSugarField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloodSugarIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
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
        
        ''' <summary>
        ''' Listed first alphabetically, BloodSugar precedes BloodSugarID on the wire even though
        ''' the ID reads like the key.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloodSugar() As Decimal
            Get
                Return Me.BloodSugarField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. If the field holds 5.5
                ' and 5.50 is assigned, the two are equal, so the field keeps 5.5 with its
                ' original scale and no event is raised.
                If (Me.BloodSugarField.Equals(value) <> true) Then
                    Me.BloodSugarField = value
                    Me.RaisePropertyChanged("BloodSugar")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloodSugarID() As Integer
            Get
                Return Me.BloodSugarIDField
            End Get
            Set
                If (Me.BloodSugarIDField.Equals(value) <> true) Then
                    Me.BloodSugarIDField = value
                    Me.RaisePropertyChanged("BloodSugarID")
                End If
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Empty subclass providing the clsHeadCircumference contract name, with every member inherited
    ''' from clsHeadCircumferenceFields.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHeadCircumference", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsHeadCircumference
        Inherits clsHeadCircumferenceFields
    End Class
    
    ''' <summary>
    ''' Mirrors the other Fields bases: it implements IExtensibleDataObject for round-tripping
    ''' unknown elements and INotifyPropertyChanged for its own setters.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHeadCircumferenceFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PelmeNixService.clsHeadCircumference)),  _
     System.SerializableAttribute()>  _
    Public Class clsHeadCircumferenceFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' Stored as Decimal with no unit attached, so callers must agree on the unit. An absent
        ''' element leaves 0, which cannot be told apart from a real zero reading.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeadCircumferenceField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeadCircumferenceIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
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
        
        ''' <summary>
        ''' Alphabetical ordering places CreatedDate and DateTaken before this value on the wire,
        ''' which matches the declaration order here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HeadCircumference() As Decimal
            Get
                Return Me.HeadCircumferenceField
            End Get
            Set
                ' As with BloodSugar, a value equal in number but differing only in trailing
                ' zeros, such as 42.0 against 42.00, is treated as unchanged, so neither the field
                ' nor the event updates.
                If (Me.HeadCircumferenceField.Equals(value) <> true) Then
                    Me.HeadCircumferenceField = value
                    Me.RaisePropertyChanged("HeadCircumference")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HeadCircumferenceID() As Integer
            Get
                Return Me.HeadCircumferenceIDField
            End Get
            Set
                ' A value-type compare, so assigning 0 to a freshly constructed record raises
                ' nothing, because the field already defaults to 0.
                If (Me.HeadCircumferenceIDField.Equals(value) <> true) Then
                    Me.HeadCircumferenceIDField = value
                    Me.RaisePropertyChanged("HeadCircumferenceID")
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
                ' A reference compare. During deserialization the field starts as Nothing, so the
                ' first non-Nothing string always raises UserID, even when no handler is attached
                ' yet.
                If (Object.ReferenceEquals(Me.UserIDField, value) <> true) Then
                    Me.UserIDField = value
                    Me.RaisePropertyChanged("UserID")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Uses the same synchronous raise as the other classes. An exception thrown by a handler
        ''' propagates out of the property setter that triggered it, which includes setters called
        ''' by the serializer while it reads a payload.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
