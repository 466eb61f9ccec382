' Holds one person's record (names, contact and address data, demographics, links to related
' records, and status values) so that a service and its callers can exchange it, and notifies
' listeners such as UI bindings when a value changes. Each value sits in a private field behind a
' property. The getter returns the field. The setter stores a new value only if it differs, then
' calls RaisePropertyChanged with the property's own name. Strings are tested by reference, while
' Integer and Boolean values are tested by value. DataContractSerializer reads and writes the
' DataMember properties, formatter-based serialization reads and writes the OptionalField fields,
' and ExtensionData keeps any incoming elements that the contract does not name. No setter
' validates, converts or cross-checks a value, and each field stands alone.
Option Strict On
Option Explicit On


Namespace PelmeNixService
    
    ''' <summary>
    ''' The clients see the contract name and namespace given in these attribute arguments, not the
    ''' VB class name or namespace. Renaming the class leaves the XML unchanged, but editing either
    ''' argument changes what existing clients must send and expect. KnownType tells
    ''' DataContractSerializer to recognise clsPerson where this contract is expected. Serializable
    ''' opts the class into formatter-based serialization, which works on the private fields rather
    ''' than on the DataMember properties. DebuggerStepThrough makes the debugger step over these
    ''' members instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="clsPersonFields", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(clsPerson))>  _
    Public Class clsPersonFields
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stores XML elements that arrived during DataContractSerializer deserialization but match
        ''' no DataMember here, so extra values from a sender with a wider contract survive a read,
        ''' modify and write round trip. Because the field is NonSerialized, formatter-based
        ''' serialization skips it and those extra values are dropped on that path. Only the data
        ''' contract path carries them.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Every data field below is marked OptionalField, so a formatter stream written without
        ''' that field still deserializes instead of failing. The missing field then keeps its
        ''' default: Nothing for String, 0 for Integer, False for Boolean. Those defaults look
        ''' exactly like a sender that set them on purpose.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address_TypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdvertisingSourceCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AttCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AttValueField As String
        
        ''' <summary>
        ''' One of the few Boolean fields, so it has exactly two states. An absent value reads as
        ''' False, the same as an explicit False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BadDebtIndField As Boolean
        
        ''' <summary>
        ''' Every date in this class is held as a plain String, and nothing parses or normalises it.
        ''' The format is whatever the producer sent, and two strings for the same day in different
        ''' formats count as different values.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BirthDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CauseOfDeathDescriptionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CauseOfDeathDiagCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CellPhoneField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CityField As String
        
        ''' <summary>
        ''' The relationship IDs are Integers and have no null state. An unset or absent link reads
        ''' as 0, so consumers cannot tell "no link" apart from a real ID of 0 by this field alone.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactRelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreationDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CreationUserField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeathDateField As String
        
        ''' <summary>
        ''' Typed Integer rather than Boolean, so it stores any Int32 value given. Nothing limits it
        ''' to 0 or 1 or ties it to DeathDateField.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeceasedField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DischargeDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DischargeReasonField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DisplayNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmployerIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmploymentStatusField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Ethnicity_CodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ExpectedDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private External_IDField As String
        
        ''' <summary>
        ''' An Integer, while its sibling External_IDField is a String. The two are therefore
        ''' compared differently in their setters: this one by value, the ID by reference.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private External_LocationField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FaxField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FirstNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FolderScannedField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GenderField As String
        
        ''' <summary>
        ''' Kept separately from BadDebtIndField. Setting one never changes or raises a notification
        ''' for the other, so callers that treat them as one flag must set both.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HasBadDebtField As Boolean
        
        ''' <summary>
        ''' Despite the Has- prefix this is an Integer, so values other than 0 and 1 are stored
        ''' exactly as given, and an absent value reads as 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HasWarningsField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImageFileNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InfoReleaseField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LanguageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LastNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LastUpdateDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LastUpdateUserField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LegalRepIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LegalRepRelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LetterGroupField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MailCodeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MailCodeDescriptionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaritalStatusField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MiddleNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NeverSendLetterField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NextOfKinIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NextOfKinRelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NickNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtherIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PCPIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PCReferralIDField As Integer
        
        ''' <summary>
        ''' Unset on a new instance, so it reads as 0 until a caller or the serializer assigns it.
        ''' Code that uses 0 to mean "no record yet" relies on this default.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PersonIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PhoneField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PhotoIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PolicyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PreferredContactMethodField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrivacyNoticeDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RaceCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReferralIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RefuseAssignmentField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResidenceTypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RxNTPharmacyIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RxntIDField As String
        
        ''' <summary>
        ''' Held as an unformatted String. Nothing here checks its length or pattern, and it is
        ''' exposed through the contract in the same way as every other field.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SSNField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SignatureSourceField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StudentStatusField As String
        
        ''' <summary>
        ''' Another Integer flag with no range check. Any Int32 is stored and sent unchanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SyncWithAlternateDBField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransferredField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidationTextField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WorkPhoneField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WorkPhoneExtField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZipField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZipPlus4Field As String
        
        ''' <summary>
        ''' DataContractSerializer fills this property on read and writes its contents back on
        ''' write. Replacing or clearing it throws away the stored unknown elements. It has no
        ''' DataMember and raises no PropertyChanged, so it never appears as an element itself and
        ''' bound UI does not see it change.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' No null check is made: assigning Nothing simply discards whatever unknown
                ' elements were held.
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each data property uses DataMember with no Name, so its element name is the property
        ''' name, here Address1. It also has no Order, so DataContractSerializer writes the elements
        ''' in ordinal alphabetical order of those names, which matches the order the properties are
        ''' declared in. Renaming a property renames its element and can also move its position in
        ''' the stream.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Address1() As String
            Get
                Return Me.Address1Field
            End Get
            Set
                ' The test compares string references, not content. Two separately built strings
                ' holding the same text, such as "Main St" read twice from input, count as a
                ' change and raise the event again. Reassigning the same instance, or Nothing over
                ' Nothing, raises nothing.
                If (Object.ReferenceEquals(Me.Address1Field, value) <> true) Then
                    ' The field is stored before the event fires so that a handler reading
                    ' Address1 inside PropertyChanged sees the new value. Swapping these two lines
                    ' would give handlers the old value.
                    Me.Address1Field = value
                    Me.RaisePropertyChanged("Address1")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Stored separately from Address1. Nothing here joins the two lines or moves text from one
        ''' to the other.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Address2() As String
            Get
                Return Me.Address2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Address2Field, value) <> true) Then
                    Me.Address2Field = value
                    Me.RaisePropertyChanged("Address2")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The underscore is kept as it is in the element name Address_Type. This element follows
        ''' Address2 because at the eighth character '2' (0x32) sorts below '_' (0x5F).
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Address_Type() As String
            Get
                Return Me.Address_TypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Address_TypeField, value) <> true) Then
                    Me.Address_TypeField = value
                    Me.RaisePropertyChanged("Address_Type")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A free-form code string. Nothing checks it against a list of allowed values.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdvertisingSourceCode() As String
            Get
                Return Me.AdvertisingSourceCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AdvertisingSourceCodeField, value) <> true) Then
                    Me.AdvertisingSourceCodeField = value
                    Me.RaisePropertyChanged("AdvertisingSourceCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to AttValue by name only. The two are stored and notified separately, so setting
        ''' one leaves the other untouched.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AttCode() As String
            Get
                Return Me.AttCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AttCodeField, value) <> true) Then
                    Me.AttCodeField = value
                    Me.RaisePropertyChanged("AttCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AttValue() As String
            Get
                Return Me.AttValueField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AttValueField, value) <> true) Then
                    Me.AttValueField = value
                    Me.RaisePropertyChanged("AttValue")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BadDebtInd() As Boolean
            Get
                Return Me.BadDebtIndField
            End Get
            Set
                ' Value types use Equals instead of ReferenceEquals. Passing a Boolean to
                ' ReferenceEquals would box both sides into distinct objects and report a change
                ' on every assignment. Equals compares the actual values, so setting True over
                ' True raises no event.
                If (Me.BadDebtIndField.Equals(value) <> true) Then
                    Me.BadDebtIndField = value
                    Me.RaisePropertyChanged("BadDebtInd")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Stored exactly as given. No age or range check runs, and nothing compares it with
        ''' DeathDate or CreationDate.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BirthDate() As String
            Get
                Return Me.BirthDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BirthDateField, value) <> true) Then
                    Me.BirthDateField = value
                    Me.RaisePropertyChanged("BirthDate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The description and the diagnosis code are separate strings. Setting the code does not
        ''' look up or fill in the description, and the reverse is also true.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CauseOfDeathDescription() As String
            Get
                Return Me.CauseOfDeathDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CauseOfDeathDescriptionField, value) <> true) Then
                    Me.CauseOfDeathDescriptionField = value
                    Me.RaisePropertyChanged("CauseOfDeathDescription")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CauseOfDeathDiagCode() As String
            Get
                Return Me.CauseOfDeathDiagCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CauseOfDeathDiagCodeField, value) <> true) Then
                    Me.CauseOfDeathDiagCodeField = value
                    Me.RaisePropertyChanged("CauseOfDeathDiagCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CellPhone() As String
            Get
                Return Me.CellPhoneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CellPhoneField, value) <> true) Then
                    Me.CellPhoneField = value
                    Me.RaisePropertyChanged("CellPhone")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' City, State, Zip and ZipPlus4 are separate strings. Nothing here builds a combined
        ''' address or checks that the parts agree.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property City() As String
            Get
                Return Me.CityField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CityField, value) <> true) Then
                    Me.CityField = value
                    Me.RaisePropertyChanged("City")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' For example, on a fresh instance, assigning 0 raises no event: the field already
        ''' defaults to 0, so Equals(0, 0) is True. Assigning 42 raises one ContactID notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContactID() As Integer
            Get
                Return Me.ContactIDField
            End Get
            Set
                If (Me.ContactIDField.Equals(value) <> true) Then
                    Me.ContactIDField = value
                    Me.RaisePropertyChanged("ContactID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to ContactID by naming only. No code here requires a relation when the ID is
        ''' non-zero, or clears it when the ID returns to 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContactRel() As String
            Get
                Return Me.ContactRelField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContactRelField, value) <> true) Then
                    Me.ContactRelField = value
                    Me.RaisePropertyChanged("ContactRel")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Creation values are ordinary settable properties. Nothing stamps them automatically, so
        ''' whoever builds the record decides their content.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CreationDate() As String
            Get
                Return Me.CreationDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CreationDateField, value) <> true) Then
                    Me.CreationDateField = value
                    Me.RaisePropertyChanged("CreationDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CreationUser() As String
            Get
                Return Me.CreationUserField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CreationUserField, value) <> true) Then
                    Me.CreationUserField = value
                    Me.RaisePropertyChanged("CreationUser")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Set independently of Deceased. Setting a date does not change Deceased, and clearing
        ''' Deceased does not clear this value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DeathDate() As String
            Get
                Return Me.DeathDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DeathDateField, value) <> true) Then
                    Me.DeathDateField = value
                    Me.RaisePropertyChanged("DeathDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Deceased() As Integer
            Get
                Return Me.DeceasedField
            End Get
            Set
                ' Changing Deceased from 0 to 1 raises exactly one notification, for Deceased
                ' alone. DeathDate and the cause-of-death properties are not notified.
                If (Me.DeceasedField.Equals(value) <> true) Then
                    Me.DeceasedField = value
                    Me.RaisePropertyChanged("Deceased")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DischargeDate() As String
            Get
                Return Me.DischargeDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DischargeDateField, value) <> true) Then
                    Me.DischargeDateField = value
                    Me.RaisePropertyChanged("DischargeDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DischargeReason() As String
            Get
                Return Me.DischargeReasonField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DischargeReasonField, value) <> true) Then
                    Me.DischargeReasonField = value
                    Me.RaisePropertyChanged("DischargeReason")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Stored, not computed. Changing FirstName, MiddleName or LastName neither rebuilds this
        ''' value nor raises a DisplayName notification, so UI bound to DisplayName stays stale
        ''' until it is set as well.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DisplayName() As String
            Get
                Return Me.DisplayNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DisplayNameField, value) <> true) Then
                    Me.DisplayNameField = value
                    Me.RaisePropertyChanged("DisplayName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Email() As String
            Get
                Return Me.EmailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailField, value) <> true) Then
                    Me.EmailField = value
                    Me.RaisePropertyChanged("Email")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer link that defaults to 0. Its Equals test means reassigning the same number
        ''' never triggers handlers.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EmployerID() As Integer
            Get
                Return Me.EmployerIDField
            End Get
            Set
                If (Me.EmployerIDField.Equals(value) <> true) Then
                    Me.EmployerIDField = value
                    Me.RaisePropertyChanged("EmployerID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EmploymentStatus() As String
            Get
                Return Me.EmploymentStatusField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmploymentStatusField, value) <> true) Then
                    Me.EmploymentStatusField = value
                    Me.RaisePropertyChanged("EmploymentStatus")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The element name keeps the underscore, Ethnicity_Code. Ordinal sorting places it after
        ''' EmploymentStatus and before ExpectedDate because 't' (0x74) sorts below 'x' (0x78) at
        ''' the second character.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Ethnicity_Code() As String
            Get
                Return Me.Ethnicity_CodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Ethnicity_CodeField, value) <> true) Then
                    Me.Ethnicity_CodeField = value
                    Me.RaisePropertyChanged("Ethnicity_Code")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ExpectedDate() As String
            Get
                Return Me.ExpectedDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ExpectedDateField, value) <> true) Then
                    Me.ExpectedDateField = value
                    Me.RaisePropertyChanged("ExpectedDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property External_ID() As String
            Get
                Return Me.External_IDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.External_IDField, value) <> true) Then
                    Me.External_IDField = value
                    Me.RaisePropertyChanged("External_ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Option Strict On means assigning a Long here needs an explicit CInt. CInt throws
        ''' OverflowException for values above 2,147,483,647 instead of silently wrapping.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property External_Location() As Integer
            Get
                Return Me.External_LocationField
            End Get
            Set
                If (Me.External_LocationField.Equals(value) <> true) Then
                    Me.External_LocationField = value
                    Me.RaisePropertyChanged("External_Location")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fax() As String
            Get
                Return Me.FaxField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FaxField, value) <> true) Then
                    Me.FaxField = value
                    Me.RaisePropertyChanged("Fax")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FirstName() As String
            Get
                Return Me.FirstNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FirstNameField, value) <> true) Then
                    Me.FirstNameField = value
                    Me.RaisePropertyChanged("FirstName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer flag. Any non-zero value is stored as given, and 0 is also what an absent
        ''' element yields.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FolderScanned() As Integer
            Get
                Return Me.FolderScannedField
            End Get
            Set
                If (Me.FolderScannedField.Equals(value) <> true) Then
                    Me.FolderScannedField = value
                    Me.RaisePropertyChanged("FolderScanned")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Gender() As String
            Get
                Return Me.GenderField
            End Get
            Set
                If (Object.ReferenceEquals(Me.GenderField, value) <> true) Then
                    Me.GenderField = value
                    Me.RaisePropertyChanged("Gender")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A separate Boolean from BadDebtInd, with its own element and its own notifications.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HasBadDebt() As Boolean
            Get
                Return Me.HasBadDebtField
            End Get
            Set
                If (Me.HasBadDebtField.Equals(value) <> true) Then
                    Me.HasBadDebtField = value
                    Me.RaisePropertyChanged("HasBadDebt")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HasWarnings() As Integer
            Get
                Return Me.HasWarningsField
            End Get
            Set
                If (Me.HasWarningsField.Equals(value) <> true) Then
                    Me.HasWarningsField = value
                    Me.RaisePropertyChanged("HasWarnings")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Not derived from PhotoId. The file name and the numeric photo ID are set and notified
        ''' independently.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ImageFileName() As String
            Get
                Return Me.ImageFileNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ImageFileNameField, value) <> true) Then
                    Me.ImageFileNameField = value
                    Me.RaisePropertyChanged("ImageFileName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property InfoRelease() As String
            Get
                Return Me.InfoReleaseField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InfoReleaseField, value) <> true) Then
                    Me.InfoReleaseField = value
                    Me.RaisePropertyChanged("InfoRelease")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Language() As String
            Get
                Return Me.LanguageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LanguageField, value) <> true) Then
                    Me.LanguageField = value
                    Me.RaisePropertyChanged("Language")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' String comparison by reference applies here as well. Re-reading an unchanged surname
        ''' from a database or form usually produces a new instance, so the setter raises LastName
        ''' again.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LastName() As String
            Get
                Return Me.LastNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LastNameField, value) <> true) Then
                    Me.LastNameField = value
                    Me.RaisePropertyChanged("LastName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The setters never refresh this value. Changing Phone, for example, leaves LastUpdateDate
        ''' as it was unless the caller also sets it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LastUpdateDate() As String
            Get
                Return Me.LastUpdateDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LastUpdateDateField, value) <> true) Then
                    Me.LastUpdateDateField = value
                    Me.RaisePropertyChanged("LastUpdateDate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Like LastUpdateDate, this is only as accurate as the caller makes it. Nothing in the
        ''' class writes it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LastUpdateUser() As String
            Get
                Return Me.LastUpdateUserField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LastUpdateUserField, value) <> true) Then
                    Me.LastUpdateUserField = value
                    Me.RaisePropertyChanged("LastUpdateUser")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LegalRepID() As Integer
            Get
                Return Me.LegalRepIDField
            End Get
            Set
                If (Me.LegalRepIDField.Equals(value) <> true) Then
                    Me.LegalRepIDField = value
                    Me.RaisePropertyChanged("LegalRepID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LegalRepRel() As String
            Get
                Return Me.LegalRepRelField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LegalRepRelField, value) <> true) Then
                    Me.LegalRepRelField = value
                    Me.RaisePropertyChanged("LegalRepRel")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LetterGroup() As String
            Get
                Return Me.LetterGroupField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LetterGroupField, value) <> true) Then
                    Me.LetterGroupField = value
                    Me.RaisePropertyChanged("LetterGroup")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The numeric code and MailCodeDescription are independent. Changing this number neither
        ''' updates the description nor raises a notification for it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MailCode() As Integer
            Get
                Return Me.MailCodeField
            End Get
            Set
                If (Me.MailCodeField.Equals(value) <> true) Then
                    Me.MailCodeField = value
                    Me.RaisePropertyChanged("MailCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MailCodeDescription() As String
            Get
                Return Me.MailCodeDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MailCodeDescriptionField, value) <> true) Then
                    Me.MailCodeDescriptionField = value
                    Me.RaisePropertyChanged("MailCodeDescription")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaritalStatus() As String
            Get
                Return Me.MaritalStatusField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MaritalStatusField, value) <> true) Then
                    Me.MaritalStatusField = value
                    Me.RaisePropertyChanged("MaritalStatus")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MiddleName() As String
            Get
                Return Me.MiddleNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MiddleNameField, value) <> true) Then
                    Me.MiddleNameField = value
                    Me.RaisePropertyChanged("MiddleName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as an Integer, not a Boolean. Consumers that test it as a flag must decide for
        ''' themselves how values other than 0 and 1 are read.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NeverSendLetter() As Integer
            Get
                Return Me.NeverSendLetterField
            End Get
            Set
                If (Me.NeverSendLetterField.Equals(value) <> true) Then
                    Me.NeverSendLetterField = value
                    Me.RaisePropertyChanged("NeverSendLetter")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NextOfKinID() As Integer
            Get
                Return Me.NextOfKinIDField
            End Get
            Set
                If (Me.NextOfKinIDField.Equals(value) <> true) Then
                    Me.NextOfKinIDField = value
                    Me.RaisePropertyChanged("NextOfKinID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with NextOfKinID by name only. The same pattern holds for ContactRel and
        ''' LegalRepRel: each relation string is separate from its ID.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NextOfKinRel() As String
            Get
                Return Me.NextOfKinRelField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NextOfKinRelField, value) <> true) Then
                    Me.NextOfKinRelField = value
                    Me.RaisePropertyChanged("NextOfKinRel")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NickName() As String
            Get
                Return Me.NickNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NickNameField, value) <> true) Then
                    Me.NickNameField = value
                    Me.RaisePropertyChanged("NickName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OtherID() As String
            Get
                Return Me.OtherIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OtherIDField, value) <> true) Then
                    Me.OtherIDField = value
                    Me.RaisePropertyChanged("OtherID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' PCPID is written before PCReferralID because 'P' (0x50) sorts below 'R' (0x52) at the
        ''' third character. PCReferralID in turn comes before PersonID because uppercase 'C' (0x43)
        ''' sorts below 'e' (0x65).
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PCPID() As Integer
            Get
                Return Me.PCPIDField
            End Get
            Set
                If (Me.PCPIDField.Equals(value) <> true) Then
                    Me.PCPIDField = value
                    Me.RaisePropertyChanged("PCPID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PCReferralID() As Integer
            Get
                Return Me.PCReferralIDField
            End Get
            Set
                If (Me.PCReferralIDField.Equals(value) <> true) Then
                    Me.PCReferralIDField = value
                    Me.RaisePropertyChanged("PCReferralID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other Integer IDs, this defaults to 0 when absent from the incoming XML. The
        ''' element is still written on output, even when its value is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PersonID() As Integer
            Get
                Return Me.PersonIDField
            End Get
            Set
                If (Me.PersonIDField.Equals(value) <> true) Then
                    Me.PersonIDField = value
                    Me.RaisePropertyChanged("PersonID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Phone() As String
            Get
                Return Me.PhoneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PhoneField, value) <> true) Then
                    Me.PhoneField = value
                    Me.RaisePropertyChanged("Phone")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer defaulting to 0. It is kept separately from ImageFileName.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PhotoId() As Integer
            Get
                Return Me.PhotoIdField
            End Get
            Set
                If (Me.PhotoIdField.Equals(value) <> true) Then
                    Me.PhotoIdField = value
                    Me.RaisePropertyChanged("PhotoId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Policy() As String
            Get
                Return Me.PolicyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PolicyField, value) <> true) Then
                    Me.PolicyField = value
                    Me.RaisePropertyChanged("Policy")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer code rather than a reference to one of the contact strings. Nothing here ties
        ''' the number to Phone, CellPhone, Email, Fax or any other field.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PreferredContactMethod() As Integer
            Get
                Return Me.PreferredContactMethodField
            End Get
            Set
                If (Me.PreferredContactMethodField.Equals(value) <> true) Then
                    Me.PreferredContactMethodField = value
                    Me.RaisePropertyChanged("PreferredContactMethod")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PrivacyNoticeDate() As String
            Get
                Return Me.PrivacyNoticeDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PrivacyNoticeDateField, value) <> true) Then
                    Me.PrivacyNoticeDateField = value
                    Me.RaisePropertyChanged("PrivacyNoticeDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RaceCode() As String
            Get
                Return Me.RaceCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RaceCodeField, value) <> true) Then
                    Me.RaceCodeField = value
                    Me.RaisePropertyChanged("RaceCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ReferralID() As Integer
            Get
                Return Me.ReferralIDField
            End Get
            Set
                If (Me.ReferralIDField.Equals(value) <> true) Then
                    Me.ReferralIDField = value
                    Me.RaisePropertyChanged("ReferralID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RefuseAssignment() As Integer
            Get
                Return Me.RefuseAssignmentField
            End Get
            Set
                If (Me.RefuseAssignmentField.Equals(value) <> true) Then
                    Me.RefuseAssignmentField = value
                    Me.RaisePropertyChanged("RefuseAssignment")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ResidenceType() As String
            Get
                Return Me.ResidenceTypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ResidenceTypeField, value) <> true) Then
                    Me.ResidenceTypeField = value
                    Me.RaisePropertyChanged("ResidenceType")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' RxNTPharmacyID is written before RxntID because ordinal comparison puts 'N' (0x4E) below
        ''' 'n' (0x6E) at the third character. A culture-aware comparison would not necessarily give
        ''' that order, so member names that differ only by case depend on the ordinal rule.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RxNTPharmacyID() As Integer
            Get
                Return Me.RxNTPharmacyIDField
            End Get
            Set
                If (Me.RxNTPharmacyIDField.Equals(value) <> true) Then
                    Me.RxNTPharmacyIDField = value
                    Me.RaisePropertyChanged("RxNTPharmacyID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A String, while the similarly named RxNTPharmacyID is an Integer. The string is tested
        ''' by reference and the pharmacy ID by value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RxntID() As String
            Get
                Return Me.RxntIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RxntIDField, value) <> true) Then
                    Me.RxntIDField = value
                    Me.RaisePropertyChanged("RxntID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Written before SignatureSource because at the second character 'S' (0x53) sorts below
        ''' 'i' (0x69). A purely uppercase name can land ahead of names a reader might expect to
        ''' come first.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SSN() As String
            Get
                Return Me.SSNField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SSNField, value) <> true) Then
                    Me.SSNField = value
                    Me.RaisePropertyChanged("SSN")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SignatureSource() As String
            Get
                Return Me.SignatureSourceField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SignatureSourceField, value) <> true) Then
                    Me.SignatureSourceField = value
                    Me.RaisePropertyChanged("SignatureSource")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property State() As String
            Get
                Return Me.StateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.StateField, value) <> true) Then
                    Me.StateField = value
                    Me.RaisePropertyChanged("State")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property StudentStatus() As String
            Get
                Return Me.StudentStatusField
            End Get
            Set
                If (Object.ReferenceEquals(Me.StudentStatusField, value) <> true) Then
                    Me.StudentStatusField = value
                    Me.RaisePropertyChanged("StudentStatus")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer flag with no range check. Nothing in this class acts on it, so its effect
        ''' depends entirely on the code that reads it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SyncWithAlternateDB() As Integer
            Get
                Return Me.SyncWithAlternateDBField
            End Get
            Set
                If (Me.SyncWithAlternateDBField.Equals(value) <> true) Then
                    Me.SyncWithAlternateDBField = value
                    Me.RaisePropertyChanged("SyncWithAlternateDB")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer that is neither a Boolean nor tied to DischargeDate or DischargeReason.
        ''' Setting it raises only its own notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Transferred() As Integer
            Get
                Return Me.TransferredField
            End Get
            Set
                If (Me.TransferredField.Equals(value) <> true) Then
                    Me.TransferredField = value
                    Me.RaisePropertyChanged("Transferred")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A plain stored String. No code in this class writes to it or reads from it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidationText() As String
            Get
                Return Me.ValidationTextField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ValidationTextField, value) <> true) Then
                    Me.ValidationTextField = value
                    Me.RaisePropertyChanged("ValidationText")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WorkPhone() As String
            Get
                Return Me.WorkPhoneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.WorkPhoneField, value) <> true) Then
                    Me.WorkPhoneField = value
                    Me.RaisePropertyChanged("WorkPhone")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a String separate from WorkPhone, so leading zeros or letters in an extension
        ''' are preserved exactly as entered.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WorkPhoneExt() As String
            Get
                Return Me.WorkPhoneExtField
            End Get
            Set
                If (Object.ReferenceEquals(Me.WorkPhoneExtField, value) <> true) Then
                    Me.WorkPhoneExtField = value
                    Me.RaisePropertyChanged("WorkPhoneExt")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Zip() As String
            Get
                Return Me.ZipField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZipField, value) <> true) Then
                    Me.ZipField = value
                    Me.RaisePropertyChanged("Zip")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The last element in ordinal order: "Zip" is a prefix of "ZipPlus4", and the shorter
        ''' string sorts first.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZipPlus4() As String
            Get
                Return Me.ZipPlus4Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZipPlus4Field, value) <> true) Then
                    Me.ZipPlus4Field = value
                    Me.RaisePropertyChanged("ZipPlus4")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attach here. A freshly created instance has no handlers, so any notifications
        ''' raised while DataContractSerializer fills it through the setters reach no one. Listeners
        ''' attached afterwards see only later changes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived types can raise the same event for their own members. Each setter
        ''' passes its name as a literal that must match the property name exactly. A misspelled
        ''' name still compiles, but binding clients would wait for a name that never arrives.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setting properties on an
            ' unbound instance costs only the field write. When handlers exist, they run
            ' synchronously on the setter's thread before the assignment returns. An exception
            ' thrown by a handler escapes from the property set after the field has already
            ' changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
