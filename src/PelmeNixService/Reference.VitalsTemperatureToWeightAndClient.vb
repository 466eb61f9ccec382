' Defines the message shapes and the client proxy for a remote service reached over a
' System.ServiceModel (WCF) channel. Three record pairs carry readings keyed by PatientID
' (Tempature, Waist and Weight); each empty public class inherits all of its data members from a
' matching Fields base class, and that base declares the subclass as a known type. Each Fields
' class keeps private backing fields and exposes them as DataMember properties whose setters raise
' PropertyChanged only when they see a different value. Members this code does not declare are
' kept in ExtensionData, iPelmeNixHttpClient forwards each contract call unchanged to the channel
' its ClientBase builds, and the Company_Type enum travels by member name.
Option Strict On
Option Explicit On


Namespace PelmeNixService
    
    ''' <summary>
    ''' Empty subclass that adds no members; every data member comes from clsTempatureFields, and
    ''' the serializer writes it under the contract name clsTempature in the given namespace, which
    ''' must match the name the service uses or the element will not bind to this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsTempature", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsTempature
        Inherits clsTempatureFields
        
    End Class
    
    ''' <summary>
    ''' KnownType lets the DataContractSerializer accept a clsTempature instance wherever a
    ''' clsTempatureFields is declared; without it, passing the subclass through a base-typed member
    ''' throws a SerializationException. Serializable together with OptionalField lets classic
    ''' runtime formatters deserialize streams that lack some of these fields, leaving those fields
    ''' at their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsTempatureFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsTempature))>  _
    Public Class clsTempatureFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized makes classic runtime serialization skip the unknown-member bag; only the
        ''' data contract path fills it and writes it back out through ExtensionData.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Both date values are plain strings: nothing here parses or validates them, so the text
        ''' format is whatever the other side sends, and comparing or sorting dates needs an
        ''' explicit parse first.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LocationTakenField As String
        
        ''' <summary>
        ''' Value-type fields: when an incoming message omits PatientID, TempatureID or Tempature,
        ''' they stay 0 rather than Nothing, so a real 0 cannot be told apart from a missing value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TempatureField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TempatureIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' During deserialization the DataContractSerializer stores here any elements this contract
        ''' does not declare. It writes them back out when the same object is serialized again, so a
        ''' read-modify-send round trip keeps members this class does not know. Browsable(false)
        ''' only hides the property from property grids.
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
        ''' DataMember has no Name or Order, so the element name is the property name and members
        ''' are written in alphabetical order. Renaming a property changes its wire name and stops
        ''' it binding to the service's data.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CreatedDate() As String
            Get
                Return Me.CreatedDateField
            End Get
            Set
                ' Compares references, not text. Assigning the same instance, or Nothing twice, is
                ' ignored. Assigning a different String instance with equal text, such as a new
                ' "x" built at runtime while another "x" is stored, still assigns and raises
                ' PropertyChanged.
                If (Object.ReferenceEquals(Me.CreatedDateField, value) <> true) Then
                    Me.CreatedDateField = value
                    ' Raised after the field is updated, so a handler that reads CreatedDate sees
                    ' the new value.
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
        Public Property LocationTaken() As String
            Get
                Return Me.LocationTakenField
            End Get
            Set
                ' LocationTaken exists only on the temperature contract; it is a free string with
                ' the same reference-based change test.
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
                ' Integer.Equals compares by value, so setting PatientID to its current number
                ' does nothing and raises no event.
                If (Me.PatientIDField.Equals(value) <> true) Then
                    Me.PatientIDField = value
                    Me.RaisePropertyChanged("PatientID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tempature() As Decimal
            Get
                Return Me.TempatureField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. With 98.6 stored,
                ' assigning 98.60 counts as equal, so the field keeps 98.6 with scale one and no
                ' PropertyChanged fires.
                If (Me.TempatureField.Equals(value) <> true) Then
                    Me.TempatureField = value
                    Me.RaisePropertyChanged("Tempature")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TempatureID() As Integer
            Get
                Return Me.TempatureIDField
            End Get
            Set
                If (Me.TempatureIDField.Equals(value) <> true) Then
                    Me.TempatureIDField = value
                    Me.RaisePropertyChanged("TempatureID")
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
        ''' Visual Basic backs this event with a hidden PropertyChangedEvent field, which
        ''' RaisePropertyChanged below reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter in this class calls this helper, and Protected lets the subclass raise
        ''' notices too. The name is passed through unchecked, so a misspelt name reaches handlers
        ''' as is.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate to a local first, so a handler removed on another thread between
            ' the Nothing test and the call cannot leave a null delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread, in subscription order. An
                ' exception thrown by any handler propagates out of the property setter that
                ' triggered it.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape as clsTempature: an empty subclass published under the contract name clsWaist.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsWaist", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsWaist
        Inherits clsWaistFields
        
    End Class
    
    ''' <summary>
    ''' Follows the same rules as clsTempatureFields, with Waist and WaistID in place of the
    ''' temperature members and no LocationTaken member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsWaistFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsWaist))>  _
    Public Class clsWaistFields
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
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        ''' <summary>
        ''' The contract carries no unit with this Decimal; the number is kept exactly as received.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WaistField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WaistIDField As Integer
        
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
                ' Same reference test as the string setters of clsTempatureFields, so equal text
                ' held in a new instance still raises the event.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Waist() As Decimal
            Get
                Return Me.WaistField
            End Get
            Set
                ' Same value comparison as Tempature: 32.0 and 32 are equal here, so switching
                ' between them raises no event.
                If (Me.WaistField.Equals(value) <> true) Then
                    Me.WaistField = value
                    Me.RaisePropertyChanged("Waist")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WaistID() As Integer
            Get
                Return Me.WaistIDField
            End Get
            Set
                If (Me.WaistIDField.Equals(value) <> true) Then
                    Me.WaistIDField = value
                    Me.RaisePropertyChanged("WaistID")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each instance keeps its own invocation list, so a handler attached to one waist object
        ''' hears only that object's changes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Empty subclass published under the contract name clsWeight; KnownType on clsWeightFields
    ''' admits it where the base type is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsWeight", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Class clsWeight
        Inherits clsWeightFields
        
    End Class
    
    ''' <summary>
    ''' Splits the weight across two Decimal members, Pounds and Ounces, which are stored, compared
    ''' and sent independently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsWeightFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsWeight))>  _
    Public Class clsWeightFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreatedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateTakenField As String
        
        ''' <summary>
        ''' Nothing ties Ounces to Pounds: Ounces = 20 with Pounds = 150 is kept as is, and nothing
        ''' here normalizes one into the other, so any combined value is the caller's job.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OuncesField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatientIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PoundsField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WeightIDField As Integer
        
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
        Public Property Ounces() As Decimal
            Get
                Return Me.OuncesField
            End Get
            Set
                If (Me.OuncesField.Equals(value) <> true) Then
                    Me.OuncesField = value
                    Me.RaisePropertyChanged("Ounces")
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
        Public Property Pounds() As Decimal
            Get
                Return Me.PoundsField
            End Get
            Set
                ' Setting Pounds or Ounces raises only its own PropertyChanged, so a handler that
                ' shows a combined weight must listen for both names.
                If (Me.PoundsField.Equals(value) <> true) Then
                    Me.PoundsField = value
                    Me.RaisePropertyChanged("Pounds")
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WeightID() As Integer
            Get
                Return Me.WeightIDField
            End Get
            Set
                If (Me.WeightIDField.Equals(value) <> true) Then
                    Me.WeightIDField = value
                    Me.RaisePropertyChanged("WeightID")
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
    ''' ClientBase builds the channel from the endpoint chosen in the constructor and opens it on
    ''' first use if it was not opened explicitly. Each method below hands its arguments unchanged
    ''' to MyBase.Channel and returns that result. Service faults and transport errors surface as
    ''' exceptions from these calls, and after a communication failure the client is Faulted, so a
    ''' new instance is needed. Dispose calls Close, which throws on a faulted client; Abort is the
    ''' way out then.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class iPelmeNixHttpClient
        Inherits System.ServiceModel.ClientBase(Of PelmeNixService.iPelmeNixHttp)
        Implements PelmeNixService.iPelmeNixHttp
        
        ''' <summary>
        ''' This reads the endpoint from the application configuration. It throws if the
        ''' configuration holds no endpoint for iPelmeNixHttp, or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the endpoint element with this name from the application configuration, so one
        ''' configuration can hold several endpoints for the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration endpoint but replaces its address. The string must be a
        ''' valid absolute URI, or building the EndpointAddress throws.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file: binding and address are supplied in code, so settings such
        ''' as message size limits must be set on the binding before this call.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Unlike every other operation here, CreateToken takes no TokenString and returns a
        ''' String; all the other methods take a TokenString as their first argument.
        ''' </summary>
        Public Function CreateToken(ByVal oToken As PelmeNixService.clsToken) As String Implements PelmeNixService.iPelmeNixHttp.CreateToken
            Return MyBase.Channel.CreateToken(oToken)
        End Function
        
        ''' <summary>
        ''' Each call is synchronous and blocks until the reply arrives or the binding's send
        ''' timeout expires, which throws a TimeoutException.
        ''' </summary>
        Public Function GetDocumentImageFromDocID(ByVal TokenString As String, ByVal DocID As Integer) As String Implements PelmeNixService.iPelmeNixHttp.GetDocumentImageFromDocID
            Return MyBase.Channel.GetDocumentImageFromDocID(TokenString, DocID)
        End Function
        
        Public Function GetDocumentImageFromFile(ByVal TokenString As String, ByVal DocumentFileNameAndPath As String) As String Implements PelmeNixService.iPelmeNixHttp.GetDocumentImageFromFile
            Return MyBase.Channel.GetDocumentImageFromFile(TokenString, DocumentFileNameAndPath)
        End Function
        
        ''' <summary>
        ''' ImageB64 and both path strings are sent exactly as given; no checking or encoding
        ''' happens on this side.
        ''' </summary>
        Public Function SaveDocumentImageToStore(ByVal TokenString As String, ByVal ImageB64 As String, ByVal TargetFileNameAndPath As String) As String Implements PelmeNixService.iPelmeNixHttp.SaveDocumentImageToStore
            Return MyBase.Channel.SaveDocumentImageToStore(TokenString, ImageB64, TargetFileNameAndPath)
        End Function
        
        ''' <summary>
        ''' GetDocument_Objects and GetVisitDocumentsList take the same search type but return
        ''' different result types.
        ''' </summary>
        Public Function GetDocument_Objects(ByVal TokenString As String, ByVal SearchString As PelmeNixService.basConstantsDocument_Search_String) As PelmeNixService.clsDocument_Objects Implements PelmeNixService.iPelmeNixHttp.GetDocument_Objects
            Return MyBase.Channel.GetDocument_Objects(TokenString, SearchString)
        End Function
        
        Public Function GetVisitDocumentsList(ByVal TokenString As String, ByVal SearchString As PelmeNixService.basConstantsDocument_Search_String) As PelmeNixService.clsDocument_List_Objects Implements PelmeNixService.iPelmeNixHttp.GetVisitDocumentsList
            Return MyBase.Channel.GetVisitDocumentsList(TokenString, SearchString)
        End Function
        
        Public Function GetDocument(ByVal TokenString As String, ByVal DocID As Integer) As PelmeNixService.clsDocument Implements PelmeNixService.iPelmeNixHttp.GetDocument
            Return MyBase.Channel.GetDocument(TokenString, DocID)
        End Function
        
        Public Function UpdateDocument(ByVal TokenString As String, ByVal Document_Class As PelmeNixService.clsDocument) As Boolean Implements PelmeNixService.iPelmeNixHttp.UpdateDocument
            Return MyBase.Channel.UpdateDocument(TokenString, Document_Class)
        End Function
        
        Public Function InsertDocument(ByVal TokenString As String, ByVal Document_Class As PelmeNixService.clsDocument) As Boolean Implements PelmeNixService.iPelmeNixHttp.InsertDocument
            Return MyBase.Channel.InsertDocument(TokenString, Document_Class)
        End Function
        
        Public Function DeleteFileByFileNameFromDocumentStore(ByVal TokenString As String, ByVal FilenameAndPath As String) As String Implements PelmeNixService.iPelmeNixHttp.DeleteFileByFileNameFromDocumentStore
            Return MyBase.Channel.DeleteFileByFileNameFromDocumentStore(TokenString, FilenameAndPath)
        End Function
        
        ''' <summary>
        ''' DocID is a String here, while GetDocument and GetDocumentImageFromDocID take an Integer
        ''' DocID. With Option Strict On, an Integer ID must be converted explicitly, for example
        ''' CStr(42), before this call.
        ''' </summary>
        Public Function DeleteFileByIDFromDocumentStore(ByVal TokenString As String, ByVal DocID As String) As String Implements PelmeNixService.iPelmeNixHttp.DeleteFileByIDFromDocumentStore
            Return MyBase.Channel.DeleteFileByIDFromDocumentStore(TokenString, DocID)
        End Function
        
        Public Function RenameDocument(ByVal TokenString As String, ByVal CurrentFileNameAndPath As String, ByVal TargetFileNameAndPath As String) As String Implements PelmeNixService.iPelmeNixHttp.RenameDocument
            Return MyBase.Channel.RenameDocument(TokenString, CurrentFileNameAndPath, TargetFileNameAndPath)
        End Function
        
        Public Function GetPersons(ByVal TokenString As String, ByVal SearchString As PelmeNixService.basConstantsPerson_Search_String) As PelmeNixService.clsPersons Implements PelmeNixService.iPelmeNixHttp.GetPersons
            Return MyBase.Channel.GetPersons(TokenString, SearchString)
        End Function
        
        ''' <summary>
        ''' Patient_ID is an Integer, the same type as the PatientID members of the three reading
        ''' contracts above.
        ''' </summary>
        Public Function GetPersonVitals(ByVal TokenString As String, ByVal Patient_ID As Integer) As PelmeNixService.clsVitals Implements PelmeNixService.iPelmeNixHttp.GetPersonVitals
            Return MyBase.Channel.GetPersonVitals(TokenString, Patient_ID)
        End Function
    End Class
    
    ''' <summary>
    ''' The contract name basConstants.Company_Type contains a dot. The serializer matches on this
    ''' name, not on the Visual Basic enum name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="basConstants.Company_Type", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>  _
    Public Enum basConstantsCompany_Type As Integer
        
        ''' <summary>
        ''' EnumMember makes each value travel as its member name, such as C_EHR rather than 5. A
        ''' value with no matching member fails to serialize: a variable of this type left at its
        ''' default 0, or cast from 8, throws a SerializationException.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_MEDICAL = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_COLLISION = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_PAYROLL = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_FOLDER = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_EHR = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_WINMED = 6
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        C_APPOINT = 7
    End Enum
    
End Namespace
