' Defines serializable data contracts for separate measurement records (height, hip, INR,
' oximetry), each as a thin named class that takes every data member from a companion Fields
' class. A Fields class holds the record's own key, patient and user identifiers, a Decimal
' measurement and two dates kept as plain strings, and exposes them through properties that the
' data contract serializer reads and writes. Every data setter stores a value only when it differs
' from the current one, then raises PropertyChanged so bound views refresh after the field already
' holds the new value. Members that arrive but are not declared here are kept in ExtensionData, so
' they survive a read-modify-send round trip.
Option Strict On
Option Explicit On


Namespace PelmeNixService
    
    ''' <summary>
    ''' Adds no members of its own; it provides the contract name clsHeight while every property
    ''' comes from clsHeightFields. DebuggerStepThrough makes the debugger step over its code.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHeight", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsHeight
        Inherits clsHeightFields
        
    End Class
    
    ''' <summary>
    ''' KnownType(clsHeight) lets the serializer accept or emit a clsHeight wherever clsHeightFields
    ''' is the declared type; without it, passing the derived class through a base-typed member
    ''' fails serialization. Serializable also admits field-based formatters, which is why the
    ''' fields below carry their own attributes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHeightFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsHeight)),  _
     System.SerializableAttribute()>  _
    Public Class clsHeightFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps field-based formatters from writing the extension data; the data
        ''' contract serializer fills it through the ExtensionData property whenever an incoming
        ''' message carries members this contract does not declare.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a field-based formatter read a stream that lacks this field without
        ''' throwing; the field then keeps its default, Nothing for strings and 0 for numbers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' Held as Decimal so the value keeps its exact decimal digits; this class fixes no unit
        ''' for it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeightField As Decimal
        
        ''' <summary>
        ''' HeightID defaults to 0, so an object that never had it set cannot be told apart from one
        ''' whose key really is 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeightIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        ''' <summary>
        ''' Held as String, unlike the Integer PatientID, so the two identifiers cannot be compared
        ''' or joined without a conversion.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' Browsable(false) hides this property from designers and property grids; callers normally
        ''' leave it to the serializer, which stores and replays unknown members through it. Unlike
        ''' the data properties, its setter does no equality check and raises no change event.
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
        ''' DataMember without a Name uses the property name as the element name, so renaming this
        ''' property changes the wire contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CreatedDate() As String
            Get
                Return Me.CreatedDateField
            End Get
            Set
                ' The string setters compare by reference, not by content: changing CreatedDate
                ' from "x" to a separately built string "x" still stores it and raises the event,
                ' while assigning the same instance, or Nothing when it is already Nothing, does
                ' nothing.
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
        ''' No range check is made; zero or negative values are stored as given.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Height() As Decimal
            Get
                Return Me.HeightField
            End Get
            Set
                ' Decimal.Equals compares numeric value, so once Height is 1.0 an assignment of
                ' 1.00 counts as equal: no event fires and the stored value keeps its one-decimal
                ' form 1.0.
                If (Me.HeightField.Equals(value) <> true) Then
                    Me.HeightField = value
                    Me.RaisePropertyChanged("Height")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HeightID() As Integer
            Get
                Return Me.HeightIDField
            End Get
            Set
                ' Integer equality is by value; a fresh object has HeightID 0, so assigning 0
                ' raises no event, while assigning 5 stores it and raises PropertyChanged with the
                ' name "HeightID".
                If (Me.HeightIDField.Equals(value) <> true) Then
                    Me.HeightIDField = value
                    Me.RaisePropertyChanged("HeightID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PatientID() As Integer
            Get
                Return Me.PatientIDField
            End Get
            Set
                ' Same value-compare rule as HeightID; PatientID ties the record to a patient only
                ' by number, and nothing here checks that such a patient exists.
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
                ' Compared by reference like the date strings, so UserID may be Nothing, and any
                ' change between Nothing and a string raises the event.
                If (Object.ReferenceEquals(Me.UserIDField, value) <> true) Then
                    Me.UserIDField = value
                    Me.RaisePropertyChanged("UserID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so the setters run without error on
        ''' objects nobody observes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter calls this after assigning the field, so a handler that reads the property
        ''' sees the new value; the name passed must match the property name exactly, or bindings
        ''' listening for that property will not refresh. Being Protected, derived classes such as
        ''' clsHeight can raise it too.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Same empty-subclass pattern as clsHeight, giving the contract name clsHip over clsHipFields.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHip", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsHip
        Inherits clsHipFields
        
    End Class
    
    ''' <summary>
    ''' Mirrors clsHeightFields member for member, with Hip and HipID in place of Height and
    ''' HeightID; the shared members CreatedDate, DateTaken, PatientID and UserID follow identical
    ''' rules in each of these Fields classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHipFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsHip)),  _
     System.SerializableAttribute()>  _
    Public Class clsHipFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' Hip is stored as Decimal, with no unit or range enforced.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HipField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HipIDField As Integer
        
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Hip() As Decimal
            Get
                Return Me.HipField
            End Get
            Set
                ' Same value comparison as Height: 80 and 80.0 are equal here, so the second
                ' assignment neither stores nor notifies.
                If (Me.HipField.Equals(value) <> true) Then
                    Me.HipField = value
                    Me.RaisePropertyChanged("Hip")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HipID() As Integer
            Get
                Return Me.HipIDField
            End Get
            Set
                ' A HipID change raises an event named "HipID"; a handler keyed to "HeightID"
                ' never matches it, since each class raises only its own property names.
                If (Me.HipIDField.Equals(value) <> true) Then
                    Me.HipIDField = value
                    Me.RaisePropertyChanged("HipID")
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
    ''' Empty subclass giving the contract name clsINR; all of its members come from clsINRFields.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsINR", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsINR
        Inherits clsINRFields
        
    End Class
    
    ''' <summary>
    ''' Same layout again, with INR and INRID as the measurement and its key; DateTaken and
    ''' CreatedDate stay strings, so any date format or parsing is left to the callers.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsINRFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsINR)),  _
     System.SerializableAttribute()>  _
    Public Class clsINRFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' INR keeps the same Decimal storage and, like Height and Hip, has no bounds.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private INRField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private INRIDField As Integer
        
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property INR() As Decimal
            Get
                Return Me.INRField
            End Get
            Set
                ' Value comparison means setting INR from 2.5 to 2.50 leaves 2.5 stored and raises
                ' nothing, while setting it to 2.6 stores the value and raises "INR".
                If (Me.INRField.Equals(value) <> true) Then
                    Me.INRField = value
                    Me.RaisePropertyChanged("INR")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property INRID() As Integer
            Get
                Return Me.INRIDField
            End Get
            Set
                ' Like the other keys, INRID starts at 0 and changes only when a different integer
                ' is assigned.
                If (Me.INRIDField.Equals(value) <> true) Then
                    Me.INRIDField = value
                    Me.RaisePropertyChanged("INRID")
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
    ''' Adds no members; it exposes the contract name clsOximetry in the same namespace as the other
    ''' records, while every property it serializes comes from clsOximetryFields.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsOximetry", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsOximetry
        Inherits clsOximetryFields
        
    End Class
    
End Namespace
