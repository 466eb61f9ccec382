' Defines seven serializable wrappers, each carrying one array of readings of a single kind so
' that a whole collection crosses the service boundary as one data contract. Every class has the
' same shape: a private array field exposed through a DataMember property, an ExtensionData slot
' that keeps members the local contract does not know, and a PropertyChanged event raised from the
' array setter. The serializer fills an object by calling the property setters and writes it out
' by reading the getters. No state is shared between the classes or between instances.
Option Strict On
Option Explicit On


Namespace PelmeNixService
    
    ''' <summary>
    ''' The contract Name repeats the class name and the Namespace is fixed, so the serializer
    ''' matches on these strings rather than on the type; changing either value breaks matching with
    ''' data written under the old name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsINR_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsINR_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this slot out of binary formatting under SerializableAttribute; the
        ''' data contract serializer fills it through IExtensibleDataObject instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization of a stream that lacks this field succeed,
        ''' leaving the array Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private INRObjectsField() As ObteRa.PelmeNixService.clsINR
        
        ''' <summary>
        ''' Hidden from property grids; on read the serializer stores elements this contract does
        ''' not declare here, and on write it emits them again, so a round trip keeps members added
        ''' by a newer contract.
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
        ''' DataMember sits on the property, not the field, so serialization goes through this
        ''' getter and setter and the element name is the property name; renaming the property
        ''' changes the wire format.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property INRObjects() As ObteRa.PelmeNixService.clsINR()
            Get
                ' Returns the stored array itself, so element changes made by a caller appear in
                ' this object and never raise PropertyChanged.
                Return Me.INRObjectsField
            End Get
            Set
                ' Compares by reference only: assigning the same array instance twice raises one
                ' event, assigning a new array with identical elements raises again, and assigning
                ' Nothing when the field is already Nothing raises none.
                If (Object.ReferenceEquals(Me.INRObjectsField, value) <> true) Then
                    Me.INRObjectsField = value
                    ' The field is set before the event, so handlers that read INRObjects see the
                    ' new array; the string must match the property name exactly for bindings to
                    ' react.
                    Me.RaisePropertyChanged("INRObjects")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived classes can notify too; RaiseEvent does nothing when no handler is
        ''' attached, so setters called during deserialization stay silent until someone subscribes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape as the INR wrapper, carrying oximetry items under the contract name
    ''' clsOximetry_Objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsOximetry_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsOximetry_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each instance keeps its own extension data; copying OximetryObjects to another instance
        ''' does not carry these unknown members along.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A message without this element leaves the field Nothing, so callers must check for
        ''' Nothing before iterating the getter's result.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OximetryObjectsField() As ObteRa.PelmeNixService.clsOximetry
        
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
        Public Property OximetryObjects() As ObteRa.PelmeNixService.clsOximetry()
            Get
                Return Me.OximetryObjectsField
            End Get
            Set
                ' A handler that assigns the same array back inside PropertyChanged stops here
                ' without recursion, whereas assigning a different array from a handler re-enters
                ' the event.
                If (Object.ReferenceEquals(Me.OximetryObjectsField, value) <> true) Then
                    Me.OximetryObjectsField = value
                    Me.RaisePropertyChanged("OximetryObjects")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers run synchronously on the setter's thread and finish before the setter
            ' returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape again, holding pain level items under the contract name clsPainLevel_Objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsPainLevel_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsPainLevel_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' DebuggerStepThrough on the class makes the debugger step over these accessors instead of
        ''' into them.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PainLevelObjectsField() As ObteRa.PelmeNixService.clsPainLevel
        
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
        Public Property PainLevelObjects() As ObteRa.PelmeNixService.clsPainLevel()
            Get
                Return Me.PainLevelObjectsField
            End Get
            Set
                ' Clearing the list by assigning Nothing raises PropertyChanged only when an array
                ' was stored before.
                If (Object.ReferenceEquals(Me.PainLevelObjectsField, value) <> true) Then
                    Me.PainLevelObjectsField = value
                    Me.RaisePropertyChanged("PainLevelObjects")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Pulse readings wrapper with the same members; its contract name is clsPulse_Objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsPulse_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsPulse_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Holds whatever array the setter received, including one with Nothing entries; the setter
        ''' checks nothing about the contents.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PulseObjectsField() As ObteRa.PelmeNixService.clsPulse
        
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
        Public Property PulseObjects() As ObteRa.PelmeNixService.clsPulse()
            Get
                Return Me.PulseObjectsField
            End Get
            Set
                ' Replacing the array is the only change this class reports; appending means
                ' building a new, larger array and assigning it, which raises one event.
                If (Object.ReferenceEquals(Me.PulseObjectsField, value) <> true) Then
                    Me.PulseObjectsField = value
                    Me.RaisePropertyChanged("PulseObjects")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Respiration wrapper, identical in structure, under the contract name clsRespiration_Objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsRespiration_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsRespiration_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespirationObjectsField() As ObteRa.PelmeNixService.clsRespiration
        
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
        Public Property RespirationObjects() As ObteRa.PelmeNixService.clsRespiration()
            Get
                Return Me.RespirationObjectsField
            End Get
            Set
                ' Because Option Strict is on, only an array of this exact element type can be
                ' assigned here without an explicit conversion.
                If (Object.ReferenceEquals(Me.RespirationObjectsField, value) <> true) Then
                    Me.RespirationObjectsField = value
                    Me.RaisePropertyChanged("RespirationObjects")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Temperature wrapper keeping the spelling Tempature in both the class and the contract name;
    ''' the wire name clsTempature_Objects must stay spelled this way to match existing data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsTempature_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsTempature_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TempatureObjectsField() As ObteRa.PelmeNixService.clsTempature
        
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
        ''' The serialized element is named TempatureObjects, spelled as the property is.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TempatureObjects() As ObteRa.PelmeNixService.clsTempature()
            Get
                Return Me.TempatureObjectsField
            End Get
            Set
                ' Same reference check as the other wrappers: a freshly deserialized array always
                ' differs from the previous one, so each load raises one event.
                If (Object.ReferenceEquals(Me.TempatureObjectsField, value) <> true) Then
                    Me.TempatureObjectsField = value
                    Me.RaisePropertyChanged("TempatureObjects")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Waist measurement wrapper completing the set, under the contract name clsWaist_Objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsWaist_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute()>  _
    Public Class clsWaist_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WaistObjectsField() As ObteRa.PelmeNixService.clsWaist
        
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
        ''' Element name WaistObjects; like the other arrays it is optional in incoming data and
        ''' then stays Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WaistObjects() As ObteRa.PelmeNixService.clsWaist()
            Get
                Return Me.WaistObjectsField
            End Get
            Set
                ' Same rule as elsewhere: only a different array reference, or switching between
                ' Nothing and an array, raises PropertyChanged.
                If (Object.ReferenceEquals(Me.WaistObjectsField, value) <> true) Then
                    Me.WaistObjectsField = value
                    Me.RaisePropertyChanged("WaistObjects")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every wrapper declares its own copy of this helper and event, so subscribing to one
        ''' instance hears only that instance's changes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
