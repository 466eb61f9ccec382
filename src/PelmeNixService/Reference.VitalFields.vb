' Defines data-contract classes that carry groups of vital-sign readings through the data-contract
' serializer. clsVitalFields holds thirteen optional groups, and group classes such as
' clsBloodPressure_Objects each wrap an array of individual readings. Every class pairs a private
' backing field with a public property whose setter stores a new reference and then raises
' PropertyChanged, so bindings refresh only when the stored instance changes. Members the
' serializer does not recognise are kept in ExtensionData and written back when the object is
' serialized again, so a round trip keeps data this code has no property for. The only shared
' state is each instance's own fields, and no call order is required.
Namespace PelmeNixService

    ''' <summary>
    ''' The serializer matches the class by the contract Name and Namespace given here, not by the
    ''' .NET class name, so changing either breaks matching with the other side. KnownType registers
    ''' clsVitals, so an instance of it can appear in a graph serialized through this contract
    ''' without an unexpected-type error.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsVitalFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ObteRa.PelmeNixService.clsVitals))>  _
    Public Class clsVitalFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' NonSerialized keeps the extension data out of Serializable-attribute formatting. It
        ''' travels only through the data-contract path via ExtensionData.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' OptionalField lets Serializable-style formatters load streams that lack this field,
        ''' leaving it Nothing. The same applies to every group field below. Nothing means the group
        ''' was absent, so a reader must null-check each group before use.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloodPressure_ObjectsField As ObteRa.PelmeNixService.clsBloodPressure_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloodSugar_ObjectsField As ObteRa.PelmeNixService.clsBloodSugar_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeadCircumference_ObjectsField As ObteRa.PelmeNixService.clsHeadCircumference_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Height_ObjectsField As ObteRa.PelmeNixService.clsHeight_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Hip_ObjectsField As ObteRa.PelmeNixService.clsHip_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private INR_ObjectsField As ObteRa.PelmeNixService.clsINR_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Oximetry_ObjectsField As ObteRa.PelmeNixService.clsOximetry_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PainLevel_ObjectsField As ObteRa.PelmeNixService.clsPainLevel_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Pulse_ObjectsField As ObteRa.PelmeNixService.clsPulse_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Respiration_ObjectsField As ObteRa.PelmeNixService.clsRespiration_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Tempature_ObjectsField As ObteRa.PelmeNixService.clsTempature_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Waist_ObjectsField As ObteRa.PelmeNixService.clsWaist_Objects

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Weight_ObjectsField As ObteRa.PelmeNixService.clsWeight_Objects

        ''' <summary>
        ''' Browsable(False) hides this from property grids. On read the serializer stores
        ''' unrecognised members here, and on write it emits them again. Assigning Nothing discards
        ''' them.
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
        ''' DataMember sits on the property rather than the field, so the contract serializer reads
        ''' and writes through this getter and setter. The wire member name is the property name.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloodPressure_Objects() As ObteRa.PelmeNixService.clsBloodPressure_Objects
            Get
                Return Me.BloodPressure_ObjectsField
            End Get
            Set
                ' This compares references, not contents. Assigning the same instance again does
                ' nothing, and Nothing over Nothing does nothing. A different instance with
                ' identical contents still counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.BloodPressure_ObjectsField, value) <> true) Then
                    Me.BloodPressure_ObjectsField = value
                    ' The literal must equal the property name exactly, because listeners match
                    ' notifications by name. Renaming the property without updating this string
                    ' leaves bound views stale.
                    Me.RaisePropertyChanged("BloodPressure_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloodSugar_Objects() As ObteRa.PelmeNixService.clsBloodSugar_Objects
            Get
                Return Me.BloodSugar_ObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BloodSugar_ObjectsField, value) <> true) Then
                    Me.BloodSugar_ObjectsField = value
                    ' The event is raised after the store, so a handler that reads
                    ' BloodSugar_Objects already sees the new value.
                    Me.RaisePropertyChanged("BloodSugar_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HeadCircumference_Objects() As ObteRa.PelmeNixService.clsHeadCircumference_Objects
            Get
                Return Me.HeadCircumference_ObjectsField
            End Get
            Set
                ' Changing the contents of the current HeadCircumference object raises nothing
                ' here. Only replacing the reference itself does.
                If (Object.ReferenceEquals(Me.HeadCircumference_ObjectsField, value) <> true) Then
                    Me.HeadCircumference_ObjectsField = value
                    Me.RaisePropertyChanged("HeadCircumference_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Height_Objects() As ObteRa.PelmeNixService.clsHeight_Objects
            Get
                ' The getter hands back the stored reference itself, so a caller that modifies the
                ' returned object changes this instance's data without any notification.
                Return Me.Height_ObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Height_ObjectsField, value) <> true) Then
                    Me.Height_ObjectsField = value
                    Me.RaisePropertyChanged("Height_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Hip_Objects() As ObteRa.PelmeNixService.clsHip_Objects
            Get
                Return Me.Hip_ObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Hip_ObjectsField, value) <> true) Then
                    Me.Hip_ObjectsField = value
                    Me.RaisePropertyChanged("Hip_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property INR_Objects() As ObteRa.PelmeNixService.clsINR_Objects
            Get
                Return Me.INR_ObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.INR_ObjectsField, value) <> true) Then
                    Me.INR_ObjectsField = value
                    Me.RaisePropertyChanged("INR_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Oximetry_Objects() As ObteRa.PelmeNixService.clsOximetry_Objects
            Get
                Return Me.Oximetry_ObjectsField
            End Get
            Set
                ' Example: setting Oximetry_Objects to object o when it held Nothing raises one
                ' event. Setting o again raises none, and setting Nothing afterwards raises one
                ' more.
                If (Object.ReferenceEquals(Me.Oximetry_ObjectsField, value) <> true) Then
                    Me.Oximetry_ObjectsField = value
                    Me.RaisePropertyChanged("Oximetry_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PainLevel_Objects() As ObteRa.PelmeNixService.clsPainLevel_Objects
            Get
                Return Me.PainLevel_ObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PainLevel_ObjectsField, value) <> true) Then
                    Me.PainLevel_ObjectsField = value
                    Me.RaisePropertyChanged("PainLevel_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Pulse_Objects() As ObteRa.PelmeNixService.clsPulse_Objects
            Get
                Return Me.Pulse_ObjectsField
            End Get
            Set
                ' No validation happens here. Any instance or Nothing is accepted and stored as
                ' given.
                If (Object.ReferenceEquals(Me.Pulse_ObjectsField, value) <> true) Then
                    Me.Pulse_ObjectsField = value
                    Me.RaisePropertyChanged("Pulse_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Respiration_Objects() As ObteRa.PelmeNixService.clsRespiration_Objects
            Get
                Return Me.Respiration_ObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Respiration_ObjectsField, value) <> true) Then
                    Me.Respiration_ObjectsField = value
                    Me.RaisePropertyChanged("Respiration_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tempature_Objects() As ObteRa.PelmeNixService.clsTempature_Objects
            Get
                Return Me.Tempature_ObjectsField
            End Get
            Set
                ' The Tempature spelling is part of the wire member name taken from the property
                ' name. Correcting it would stop values matching the other side of the contract.
                If (Object.ReferenceEquals(Me.Tempature_ObjectsField, value) <> true) Then
                    Me.Tempature_ObjectsField = value
                    Me.RaisePropertyChanged("Tempature_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Waist_Objects() As ObteRa.PelmeNixService.clsWaist_Objects
            Get
                Return Me.Waist_ObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Waist_ObjectsField, value) <> true) Then
                    Me.Waist_ObjectsField = value
                    Me.RaisePropertyChanged("Waist_Objects")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Weight_Objects() As ObteRa.PelmeNixService.clsWeight_Objects
            Get
                Return Me.Weight_ObjectsField
            End Get
            Set
                ' Weight_Objects follows the same store-then-notify order, so Weight_ObjectsField
                ' and the event stay consistent for handlers.
                If (Object.ReferenceEquals(Me.Weight_ObjectsField, value) <> true) Then
                    Me.Weight_ObjectsField = value
                    Me.RaisePropertyChanged("Weight_Objects")
                End If
            End Set
        End Property

        ''' <summary>
        ''' In Visual Basic, RaiseEvent does nothing when no handler is attached, so the setters
        ''' work before anyone subscribes. That includes setters run during deserialization on a
        ''' fresh instance.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Because this is Protected, derived classes can raise notifications for their own
        ''' properties through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Me is passed as the sender. Handlers run synchronously on the setter's thread before
            ' the setter returns, so a slow handler delays the assignment's caller.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Wraps a single array of readings under its own contract name. Its contract Namespace matches
    ''' clsVitalFields, so the serializer resolves it as the type of the BloodPressure_Objects
    ''' member.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsBloodPressure_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsBloodPressure_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' The array field defaults to Nothing. Nothing and an empty array are distinct states, and
        ''' a reader should handle them separately before indexing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloodPressureObjectsField() As ObteRa.PelmeNixService.clsBloodPressure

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
        ''' The array is exposed by reference. Replacing an element in place, as in
        ''' BloodPressureObjects(0) = x, raises no event. Only assigning a different array does.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloodPressureObjects() As ObteRa.PelmeNixService.clsBloodPressure()
            Get
                Return Me.BloodPressureObjectsField
            End Get
            Set
                ' Example: assigning a new array holding the same two readings as the current one
                ' still raises once, because the array references differ.
                If (Object.ReferenceEquals(Me.BloodPressureObjectsField, value) <> true) Then
                    Me.BloodPressureObjectsField = value
                    Me.RaisePropertyChanged("BloodPressureObjects")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Each class declares its own PropertyChanged event, so a subscriber to clsVitalFields
        ''' hears only replacements of whole groups, not changes inside a group.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' This class has the same shape as clsBloodPressure_Objects: one optional array of readings,
    ''' change notification on replacement, and extension data for unrecognised members.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsBloodSugar_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsBloodSugar_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Like the other group arrays, this field may arrive as Nothing when the serialized data
        ''' omits it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloodSugarObjectsField() As ObteRa.PelmeNixService.clsBloodSugar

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
        ''' The wire member name is BloodSugarObjects, which differs from the container's
        ''' BloodSugar_Objects member. Both names must stay as they are to match the contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloodSugarObjects() As ObteRa.PelmeNixService.clsBloodSugar()
            Get
                Return Me.BloodSugarObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BloodSugarObjectsField, value) <> true) Then
                    Me.BloodSugarObjectsField = value
                    ' The notification names the array property, so bindings keyed on
                    ' BloodSugarObjects refresh after a whole-array replacement.
                    Me.RaisePropertyChanged("BloodSugarObjects")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Pairs with the HeadCircumference_Objects member of clsVitalFields. It holds any number of
    ''' readings in one array.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHeadCircumference_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsHeadCircumference_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeadCircumferenceObjectsField() As ObteRa.PelmeNixService.clsHeadCircumference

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
        ''' Resizing with ReDim Preserve on the returned array produces a new array that is not
        ''' stored back, so callers must assign the result to this property to keep it and raise the
        ''' event.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HeadCircumferenceObjects() As ObteRa.PelmeNixService.clsHeadCircumference()
            Get
                Return Me.HeadCircumferenceObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.HeadCircumferenceObjectsField, value) <> true) Then
                    Me.HeadCircumferenceObjectsField = value
                    Me.RaisePropertyChanged("HeadCircumferenceObjects")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Same contract shape as the other group classes, with the array element type clsHeight.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHeight_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsHeight_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeightObjectsField() As ObteRa.PelmeNixService.clsHeight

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
        ''' As with the other groups, the getter returns the live array, and its length can be zero
        ''' or the array can be Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HeightObjects() As ObteRa.PelmeNixService.clsHeight()
            Get
                Return Me.HeightObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.HeightObjectsField, value) <> true) Then
                    Me.HeightObjectsField = value
                    ' Raised only when a different array reference is stored, including a switch
                    ' to or from Nothing.
                    Me.RaisePropertyChanged("HeightObjects")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' This is the last group class here, and it follows the same pattern, wrapping an array of
    ''' clsHip under the contract name clsHip_Objects.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsHip_Objects", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsHip_Objects
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HipObjectsField() As ObteRa.PelmeNixService.clsHip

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
        ''' The DataMember name comes from this property. Changing it alters what the serializer
        ''' reads and writes for hip readings.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HipObjects() As ObteRa.PelmeNixService.clsHip()
            Get
                Return Me.HipObjectsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.HipObjectsField, value) <> true) Then
                    Me.HipObjectsField = value
                    Me.RaisePropertyChanged("HipObjects")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' This method is the only route to PropertyChanged in this class. Adding a property
        ''' without calling it means bindings never see that property change.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
