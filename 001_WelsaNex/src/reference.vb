' Defines the SOAP message shapes for three exchanges in one XML namespace: sending a prebooking,
' asking for a person's housing, and asking for a person's mugshot. Each unwrapped message class
' carries one typed body object. The prebooking request nests a payload, then arrest details, then
' address, person, charge, health and other-person records. Replies carry either an
' acknowledgement, a housing text, or photo bytes with a date string. The XML attributes fix
' element names, element order and which optional value-type fields are written, and every type
' also carries data contract attributes so either serializer can process it.
Option Strict On
Option Explicit On

Imports System.ServiceModel
Imports System.Xml.Serialization

''' <summary>
''' Holds one photo and its date text. It is the only type here that raises PropertyChanged, so a
''' bound view can refresh when either value is replaced. The namespace on XmlType also applies to
''' this type's Mugshot and MugDate child elements.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://records.example/jms/1.0")> _
Public Class MugshotQueryResponsePayloadType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The setter stores the caller's array reference and does not copy it, so changing that array
    ''' later changes what gets serialized. When it is Nothing, no Mugshot element is written.
    ''' </summary>
    Private mugshotField As Byte()

    ''' <summary>
    ''' Kept as plain text: nothing parses or checks the date, so whatever text the sender supplied
    ''' is passed through unchanged.
    ''' </summary>
    Private mugDateField As String

    ''' <summary>
    ''' base64Binary writes the bytes as base64 text, four characters for every three bytes. For
    ''' example, 3 bytes become 4 characters, and 4 bytes become 8 characters including padding.
    ''' Order 0 puts the photo before MugDate.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=0)> _
    Public Property Mugshot() As Byte()
        Get
            Return Me.mugshotField
        End Get
        Set(value As Byte())
            Me.mugshotField = value
            ' The event is raised after the field is stored, so a handler that reads Mugshot sees
            ' the new array. It is raised on every set, including when the value is unchanged or
            ' Nothing.
            Me.RaisePropertyChanged("Mugshot")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property MugDate() As String
        Get
            Return Me.mugDateField
        End Get
        Set(value As String)
            Me.mugDateField = value
            ' Raised by name as a literal string, so renaming the property means changing this
            ' text too, or handlers will test for a name that no longer exists.
            Me.RaisePropertyChanged("MugDate")
        End Set
    End Property

    ''' <summary>
    ''' Handlers get the sender and the name of the property that changed, which lets one handler
    ''' serve both Mugshot and MugDate.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Protected, so a derived class can raise the event for properties it adds.
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
        ' RaiseEvent does nothing when no handler is attached, so the setters also work on an
        ' instance that nobody is watching.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Payload of a housing query reply: HqResponse carries the housing found, "No Result" or the
''' error text.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://records.example/jms/1.0")> _
Public Class HousingQueryResultPayloadType
    Inherits Object

    ''' <summary>
    ''' The text is passed through as given and is not split into fields. Telling a housing result
    ''' from the other outcomes is left to whoever reads the string.
    ''' </summary>
    Private hqResponseField As String

    ''' <summary>
    ''' Unlike the other body types, this type has no data contract attributes, so only its XML
    ''' serializer shape is described here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property HqResponse() As String
        Get
            Return Me.hqResponseField
        End Get
        Set(value As String)
            Me.hqResponseField = value
        End Set
    End Property
End Class

''' <summary>
''' IsWrapped False puts the Prebooking element directly in the SOAP body, with no extra wrapper
''' element named after the operation.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 MessageContractAttribute(IsWrapped:=False)> _
Public Class PrebookingRequest

    ''' <summary>
    ''' The namespace set on the body member is the namespace of the Prebooking element that goes on
    ''' the wire.
    ''' </summary>
    <MessageBodyMemberAttribute([Namespace]:="http://records.example/jms/1.0", Order:=0)> _
    Public Prebooking As PrebookingType

    ''' <summary>
    ''' Leaves Prebooking as Nothing; the field must be assigned before the message carries any
    ''' content.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Fills the body in one step; the object is stored by reference, not copied.
    ''' </summary>
    Public Sub New(Prebooking As PrebookingType)
        MyBase.New()
        Me.Prebooking = Prebooking
    End Sub
End Class

''' <summary>
''' Reply to a prebooking request. Its single body element holds the acknowledgement.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 MessageContractAttribute(IsWrapped:=False)> _
Public Class PrebookingResponse

    ''' <summary>
    ''' Name makes the body element "PrebookingResponse" even though the field is called
    ''' PrebookingResponse1, so the wire name and the code name differ.
    ''' </summary>
    <MessageBodyMemberAttribute(Name:="PrebookingResponse", [Namespace]:="http://records.example/jms/1.0", Order:=0)> _
    Public PrebookingResponse1 As PrebookingResponseType

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores the given acknowledgement by reference as the reply body.
    ''' </summary>
    Public Sub New(PrebookingResponse1 As PrebookingResponseType)
        MyBase.New()
        Me.PrebookingResponse1 = PrebookingResponse1
    End Sub
End Class

''' <summary>
''' No constructor is written, so Visual Basic supplies a public parameterless one, and HousingQuery
''' starts as Nothing until the caller sets it.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 MessageContractAttribute(IsWrapped:=False)> _
Public Class HousingQueryRequest

    ''' <summary>
    ''' The element name comes from the field, HousingQuery, in the shared namespace.
    ''' </summary>
    <MessageBodyMemberAttribute([Namespace]:="http://records.example/jms/1.0", Order:=0)> _
    Public HousingQuery As HousingQueryType
End Class

''' <summary>
''' Reply to a housing query; it carries one unwrapped body element.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 MessageContractAttribute(IsWrapped:=False)> _
Public Class HousingQueryResponse

    ''' <summary>
    ''' The Name setting gives the wire element "HousingQueryResponse" while the field keeps the
    ''' suffix 1.
    ''' </summary>
    <MessageBodyMemberAttribute(Name:="HousingQueryResponse", [Namespace]:="http://records.example/jms/1.0", Order:=0)> _
    Public HousingQueryResponse1 As HousingQueryResponseType
End Class

''' <summary>
''' Carries one MugshotQuery element directly in the body; the field starts as Nothing.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 MessageContractAttribute(IsWrapped:=False)> _
Public Class MugshotQueryRequest

    <MessageBodyMemberAttribute([Namespace]:="http://records.example/jms/1.0", Order:=0)> _
    Public MugshotQuery As MugshotQueryType
End Class

''' <summary>
''' Reply to a mugshot query. Unlike the other response classes, it creates its body object up
''' front.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 MessageContractAttribute(IsWrapped:=False)> _
Public Class MugshotQueryResponse

    <MessageBodyMemberAttribute(Name:="MugshotQueryResponse", [Namespace]:="http://records.example/jms/1.0", Order:=0)> _
    Public MugshotQueryResponse1 As MugshotQueryResponseType

    ''' <summary>
    ''' MugshotQuery writes its payload straight into MugshotQueryResponse1, so a new response
    ''' starts with one.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Only the outer response object is created here. Its MugshotQueryResponsePayload is still
        ' Nothing, so that must be set before Mugshot or MugDate can be assigned through it.
        Me.MugshotQueryResponse1 = New MugshotQueryResponseType
    End Sub
End Class

''' <summary>
''' XmlRoot gives the element name Prebooking and the namespace used when this object is the
''' top-level element of an XmlSerializer document. The data contract attributes let the
''' DataContractSerializer process the same type.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Xml.Serialization.XmlRootAttribute("Prebooking", [Namespace]:="http://records.example/jms/1.0"), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class PrebookingType
    Inherits BaseMetadataMessageType

    ''' <summary>
    ''' The only member added to the inherited metadata. A Nothing value means no PrebookingPayload
    ''' element is written.
    ''' </summary>
    Private _prebookingPayloadField As PrebookingPayloadType

    Public Sub New()
    End Sub


    ''' <summary>
    ''' Order applies to the XmlSerializer form. The DataMember carries no order, so the
    ''' DataContractSerializer uses its own default member order instead.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PrebookingPayload() As PrebookingPayloadType
        Get
            Return Me._prebookingPayloadField
        End Get
        Set(value As PrebookingPayloadType)
            Me._prebookingPayloadField = value
        End Set
    End Property
End Class

''' <summary>
''' Asks for the housing of the person PersonId names.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Xml.Serialization.XmlRootAttribute("HousingQuery", [Namespace]:="http://records.example/jms/1.0"), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class HousingQueryType
    Inherits BaseMetadataMessageType

    ''' <summary>
    ''' Free text with no format check. When it is Nothing, the PersonId element is left out of the
    ''' query.
    ''' </summary>
    Private _personIdField As String

    ''' <summary>
    ''' Order 0 is the only element this type adds after the inherited members.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PersonId() As String
        Get
            Return Me._personIdField
        End Get
        Set(value As String)
            Me._personIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Asks for the mugshot of the person PersonId names.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Xml.Serialization.XmlRootAttribute("MugshotQuery", [Namespace]:="http://records.example/jms/1.0"), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class MugshotQueryType
    Inherits BaseMetadataMessageType

    ''' <summary>
    ''' Same shape as the housing query. Only the root element name, MugshotQuery, tells a receiver
    ''' which query it holds.
    ''' </summary>
    Private _personIdField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PersonId() As String
        Get
            Return Me._personIdField
        End Get
        Set(value As String)
            Me._personIdField = value
        End Set
    End Property
End Class

''' <summary>
''' XmlInclude lets the serializer accept a PrebookingResponseType wherever this base type is
''' declared; it marks the element with an xsi:type attribute so a reader rebuilds the derived type.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute(), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(PrebookingResponseType))> _
Public Class BaseAcknowledgementType
    Inherits BaseMessageType

    ''' <summary>
    ''' Typed as Object because it holds one of two element choices listed on Item; Nothing means
    ''' neither element is written.
    ''' </summary>
    Private _itemField As Object

    Public Sub New()
    End Sub


    ''' <summary>
    ''' The element name is picked by the runtime type of Item. A String such as "OK" is written as
    ''' a MessageSuccess element, and an ErrorMessage object is written as an ErrorMessage element.
    ''' A value of any other type cannot be serialized. When reading, Item becomes a String or an
    ''' ErrorMessage depending on which element arrived. Because Option Strict is on, callers must
    ''' test the type with TypeOf and cast with DirectCast before using the value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ErrorMessage", GetType(ErrorMessage), Order:=0),
     System.Xml.Serialization.XmlElementAttribute("MessageSuccess", GetType(String), Order:=0),
     System.Runtime.Serialization.DataMemberAttribute()>
    Public Property Item() As Object
        Get
            Return Me._itemField
        End Get
        Set(value As Object)
            Me._itemField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds no members. It gives prebooking replies their own XML type name while reusing the inherited
''' Item choice of success text or error.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class PrebookingResponseType
    Inherits BaseAcknowledgementType

    ''' <summary>
    ''' Runs the base constructor, which leaves Item as Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class

''' <summary>
''' Reply wrapper for a housing query. Its only added content is the result payload, which carries
''' the housing text.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class HousingQueryResponseType
    Inherits BaseMessageType

    ''' <summary>
    ''' Nothing means the reply has no HousingQueryResultPayload element at all, which differs from
    ''' a payload whose HqResponse is empty.
    ''' </summary>
    Private _housingQueryResultPayloadField As HousingQueryResultPayloadType

    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property HousingQueryResultPayload() As HousingQueryResultPayloadType
        Get
            Return Me._housingQueryResultPayloadField
        End Get
        Set(value As HousingQueryResultPayloadType)
            Me._housingQueryResultPayloadField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class MugshotQueryResponseType
    Inherits BaseMessageType

    ''' <summary>
    ''' Holds the photo payload. The MugshotQueryResponse constructor creates this object but never
    ''' fills this field.
    ''' </summary>
    Private _mugshotQueryResponsePayloadField As MugshotQueryResponsePayloadType

    ''' <summary>
    ''' Order 0 places the payload as the first element after any inherited members.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MugshotQueryResponsePayload() As MugshotQueryResponsePayloadType
        Get
            Return Me._mugshotQueryResponsePayloadField
        End Get
        Set(value As MugshotQueryResponsePayloadType)
            Me._mugshotQueryResponsePayloadField = value
        End Set
    End Property
End Class

''' <summary>
''' Names the booking whose confirmation is sent out: the person and the incarceration.
''' </summary>
Public Class BookingConfirmationInput
    ''' <summary>
    ''' Auto-implemented property with no check. Both values start as Nothing, and this class
    ''' carries none of the serialization attributes used elsewhere in this code.
    ''' </summary>
    Public Property PersonId As String
    Public Property IncarcerationId As String
End Class

''' <summary>
''' A single layer between the prebooking message and the arrest details; the arrest details are its
''' only content.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class PrebookingPayloadType
    Inherits Object

    ''' <summary>
    ''' Stored by reference. Setting Nothing drops the ArrestDetails element from the payload.
    ''' </summary>
    Private _arrestDetailsField As ArrestDetailsType

    Public Sub New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestDetails() As ArrestDetailsType
        Get
            Return Me._arrestDetailsField
        End Get
        Set(value As ArrestDetailsType)
            Me._arrestDetailsField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups one arrest into elements ordered 0 through 12: identifiers and time first, then location,
''' person, charges, health and other persons, in that order on the wire.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class ArrestDetailsType
    Inherits Object

    Private _caseNumberField As String

    ''' <summary>
    ''' Date is a value type with no Specified companion, so ArrestDateTime is always written. An
    ''' unset value goes out as Date.MinValue, 0001-01-01T00:00:00.
    ''' </summary>
    Private _arrestDateTimeField As Date

    Private _arrestNumberField As String

    Private _custodyTypeField As String

    Private _arrestPrecinctField As String

    ''' <summary>
    ''' These yes/no answers are kept as String, so any text is accepted and no check is made here.
    ''' </summary>
    Private _advisedOfRightsField As String

    Private _resistedArrestField As String

    Private _assaultedOfficerField As String

    Private _arrestLocationField As AddressType

    Private _arrestPersonTypeField As ArrestPersonType

    ''' <summary>
    ''' Repeated charges. How they are laid out in XML is set by the attributes on Charges, not by
    ''' the array itself.
    ''' </summary>
    Private _chargesField() As ChargesType

    Private _healthAndSafetyField As HealthAndSafetyType

    ''' <summary>
    ''' Other people involved. Unlike Charges, these are grouped under a wrapper element.
    ''' </summary>
    Private _otherPersonsField() As OtherPersonType

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Order values must stay unique and rising in this class, because the XmlSerializer writes the
    ''' elements in that order and a schema-checked reader expects it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CaseNumber() As String
        Get
            Return Me._caseNumberField
        End Get
        Set(value As String)
            Me._caseNumberField = value
        End Set
    End Property

    ''' <summary>
    ''' Without DataType, the full date and time is written, unlike Dob, which keeps only the date.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestDateTime() As Date
        Get
            Return Me._arrestDateTimeField
        End Get
        Set(value As Date)
            Me._arrestDateTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestNumber() As String
        Get
            Return Me._arrestNumberField
        End Get
        Set(value As String)
            Me._arrestNumberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CustodyType() As String
        Get
            Return Me._custodyTypeField
        End Get
        Set(value As String)
            Me._custodyTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestPrecinct() As String
        Get
            Return Me._arrestPrecinctField
        End Get
        Set(value As String)
            Me._arrestPrecinctField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property AdvisedOfRights() As String
        Get
            Return Me._advisedOfRightsField
        End Get
        Set(value As String)
            Me._advisedOfRightsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ResistedArrest() As String
        Get
            Return Me._resistedArrestField
        End Get
        Set(value As String)
            Me._resistedArrestField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property AssaultedOfficer() As String
        Get
            Return Me._assaultedOfficerField
        End Get
        Set(value As String)
            Me._assaultedOfficerField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=8), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestLocation() As AddressType
        Get
            Return Me._arrestLocationField
        End Get
        Set(value As AddressType)
            Me._arrestLocationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=9), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestPersonType() As ArrestPersonType
        Get
            Return Me._arrestPersonTypeField
        End Get
        Set(value As ArrestPersonType)
            Me._arrestPersonTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement on an array writes no wrapper element. Each entry becomes its own Charges element
    ''' directly inside ArrestDetails. For example, two charges give two sibling Charges elements,
    ''' and Nothing gives none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Charges", Order:=10), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Charges() As ChargesType()
        Get
            Return Me._chargesField
        End Get
        Set(value As ChargesType())
            Me._chargesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=11), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property HealthAndSafety() As HealthAndSafetyType
        Get
            Return Me._healthAndSafetyField
        End Get
        Set(value As HealthAndSafetyType)
            Me._healthAndSafetyField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArray writes one OtherPersons wrapper element, with one OtherPerson child per entry.
    ''' IsNullable False means a null entry is not written as an xsi:nil element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=12),
     System.Xml.Serialization.XmlArrayItemAttribute("OtherPerson", IsNullable:=false),
     System.Runtime.Serialization.DataMemberAttribute()>
    Public Property OtherPersons() As OtherPersonType()
        Get
            Return Me._otherPersonsField
        End Get
        Set(value As OtherPersonType())
            Me._otherPersonsField = value
        End Set
    End Property
End Class

''' <summary>
''' An address as both one full text line and separate city, state and zip parts; nothing checks
''' that the parts match the full text.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class AddressType
    Inherits Object

    Private _addressFullTextField As String

    Private _addressCityNameField As String

    Private _addressStateNameField As String

    ''' <summary>
    ''' Kept as String, so leading zeros and extended formats survive, which a numeric type would
    ''' lose.
    ''' </summary>
    Private _addressZipField As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each part is optional on the wire: a Nothing string is simply not written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property AddressFullText() As String
        Get
            Return Me._addressFullTextField
        End Get
        Set(value As String)
            Me._addressFullTextField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property AddressCityName() As String
        Get
            Return Me._addressCityNameField
        End Get
        Set(value As String)
            Me._addressCityNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property AddressStateName() As String
        Get
            Return Me._addressStateNameField
        End Get
        Set(value As String)
            Me._addressStateNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property AddressZip() As String
        Get
            Return Me._addressZipField
        End Get
        Set(value As String)
            Me._addressZipField = value
        End Set
    End Property
End Class

''' <summary>
''' Identity and description of the arrested person, written in 23 ordered elements from name
''' through juvenile-only details.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class ArrestPersonType
    Inherits Object

    Private _firstNameField As String

    Private _middleNameField As String

    Private _lastNameField As String

    Private _genderField As String

    Private _raceField As String

    ''' <summary>
    ''' Only the calendar date survives serialization, because of the DataType on Dob.
    ''' </summary>
    Private _dobField As Date

    ''' <summary>
    ''' Text, not Boolean. Nothing here ties its value to whether JuvenileOnly is filled.
    ''' </summary>
    Private _isJuvenileField As String

    Private _heightField As String

    ''' <summary>
    ''' Short holds -32768 to 32767, so an incoming Weight outside that range fails deserialization.
    ''' </summary>
    Private _weightField As Short

    ''' <summary>
    ''' Stays False until set. While it is False, Weight is left out of the XML regardless of its
    ''' value.
    ''' </summary>
    Private _weightFieldSpecified As Boolean

    Private _hairColorField As String

    Private _eyeColorField As String

    Private _facialHairField As String

    Private _bodyMarkingsField As String

    Private _telephoneNumberField As String

    Private _cellularTelephoneNumberField As String

    Private _licenseNumberField As String

    Private _licenseStateNameField As String

    ''' <summary>
    ''' Stored and written as plain text, exactly as given.
    ''' </summary>
    Private _ssnField As String

    Private _aliasField As String

    Private _birthCountryField As String

    Private _arrestPersonAddressField As AddressType

    ''' <summary>
    ''' Held as an array; its XML layout is set by the attributes on
    ''' ArrestPersonOtherIdentification.
    ''' </summary>
    Private _arrestPersonOtherIdentificationField() As IdentificationType

    Private _juvenileOnlyField As JuvenileOnlyType

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FirstName() As String
        Get
            Return Me._firstNameField
        End Get
        Set(value As String)
            Me._firstNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MiddleName() As String
        Get
            Return Me._middleNameField
        End Get
        Set(value As String)
            Me._middleNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LastName() As String
        Get
            Return Me._lastNameField
        End Get
        Set(value As String)
            Me._lastNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Gender() As String
        Get
            Return Me._genderField
        End Get
        Set(value As String)
            Me._genderField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Race() As String
        Get
            Return Me._raceField
        End Get
        Set(value As String)
            Me._raceField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "date" writes only the date part of Dob, so any time of day is dropped when writing
    ''' and reads back as midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=5), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Dob() As Date
        Get
            Return Me._dobField
        End Get
        Set(value As Date)
            Me._dobField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsJuvenile() As String
        Get
            Return Me._isJuvenileField
        End Get
        Set(value As String)
            Me._isJuvenileField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Height() As String
        Get
            Return Me._heightField
        End Get
        Set(value As String)
            Me._heightField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when WeightSpecified is True. For example, setting Weight to 180 alone produces
    ''' no Weight element; WeightSpecified must also be set to True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=8), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Weight() As Short
        Get
            Return Me._weightField
        End Get
        Set(value As Short)
            Me._weightField = value
        End Set
    End Property

    ''' <summary>
    ''' The XmlSerializer pairs this with Weight by the name suffix Specified. XmlIgnore keeps it
    ''' from becoming its own element. When reading, it becomes True when a Weight element is
    ''' present. The DataMember still carries it in the data contract form.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute(), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property WeightSpecified() As Boolean
        Get
            Return Me._weightFieldSpecified
        End Get
        Set(value As Boolean)
            Me._weightFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=9), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property HairColor() As String
        Get
            Return Me._hairColorField
        End Get
        Set(value As String)
            Me._hairColorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=10), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property EyeColor() As String
        Get
            Return Me._eyeColorField
        End Get
        Set(value As String)
            Me._eyeColorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=11), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FacialHair() As String
        Get
            Return Me._facialHairField
        End Get
        Set(value As String)
            Me._facialHairField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=12), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property BodyMarkings() As String
        Get
            Return Me._bodyMarkingsField
        End Get
        Set(value As String)
            Me._bodyMarkingsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=13), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property TelephoneNumber() As String
        Get
            Return Me._telephoneNumberField
        End Get
        Set(value As String)
            Me._telephoneNumberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=14), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CellularTelephoneNumber() As String
        Get
            Return Me._cellularTelephoneNumberField
        End Get
        Set(value As String)
            Me._cellularTelephoneNumberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=15), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LicenseNumber() As String
        Get
            Return Me._licenseNumberField
        End Get
        Set(value As String)
            Me._licenseNumberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=16), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LicenseStateName() As String
        Get
            Return Me._licenseStateNameField
        End Get
        Set(value As String)
            Me._licenseStateNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=17), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Ssn() As String
        Get
            Return Me._ssnField
        End Get
        Set(value As String)
            Me._ssnField = value
        End Set
    End Property

    ''' <summary>
    ''' Brackets are needed because Alias is a Visual Basic keyword; the XML element is still named
    ''' Alias.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=18), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property [Alias]() As String
        Get
            Return Me._aliasField
        End Get
        Set(value As String)
            Me._aliasField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=19), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property BirthCountry() As String
        Get
            Return Me._birthCountryField
        End Get
        Set(value As String)
            Me._birthCountryField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=20), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestPersonAddress() As AddressType
        Get
            Return Me._arrestPersonAddressField
        End Get
        Set(value As AddressType)
            Me._arrestPersonAddressField = value
        End Set
    End Property

    ''' <summary>
    ''' Writes an ArrestPersonOtherIdentification wrapper with one Identification child per entry; a
    ''' Nothing array writes no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=21),
     System.Xml.Serialization.XmlArrayItemAttribute("Identification", IsNullable:=false),
     System.Runtime.Serialization.DataMemberAttribute()>
    Public Property ArrestPersonOtherIdentification() As IdentificationType()
        Get
            Return Me._arrestPersonOtherIdentificationField
        End Get
        Set(value As IdentificationType())
            Me._arrestPersonOtherIdentificationField = value
        End Set
    End Property

    ''' <summary>
    ''' The last element of the person, at Order 22. It is written whenever set, whatever IsJuvenile
    ''' says.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=22),
     System.Runtime.Serialization.DataMemberAttribute()>
    Public Property JuvenileOnly() As JuvenileOnlyType
        Get
            Return Me._juvenileOnlyField
        End Get
        Set(value As JuvenileOnlyType)
            Me._juvenileOnlyField = value
        End Set
    End Property
End Class

''' <summary>
''' One charge with its counts, status, officer names and ids, and an optional court appearance
''' time, in 16 ordered elements.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class ChargesType
    Inherits Object

    Private _chargeCodeField As String

    Private _chargeLevelField As String

    Private _chargeDescriptionField As String

    Private _violationStatusField As String

    ''' <summary>
    ''' Written only when ChargeCountSpecified is True, so the default 0 is not sent unless it is
    ''' flagged.
    ''' </summary>
    Private _chargeCountField As Short

    ''' <summary>
    ''' Set to True by the XmlSerializer when a ChargeCount element is read. A sender must set it
    ''' explicitly.
    ''' </summary>
    Private _chargeCountFieldSpecified As Boolean

    Private _citationNumberField As String

    Private _warrantNumberField As String

    ''' <summary>
    ''' Kept as text, so the amount is not parsed or range-checked here.
    ''' </summary>
    Private _bailAmountField As String

    Private _arrestOfficerNameField As String

    Private _arrestOfficerIdField As String

    Private _arrestOfficerAgencyField As String

    Private _transportOfficerNameField As String

    Private _transportOfficerIdField As String

    Private _reportOfficerNameField As String

    Private _reportOfficerIdField As String

    ''' <summary>
    ''' Unlike ArrestDateTime, this date has a Specified flag, so an unset court time can be left
    ''' out instead of being sent as Date.MinValue.
    ''' </summary>
    Private _courtAppearanceDateTimeField As Date

    Private _courtAppearanceDateTimeFieldSpecified As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ChargeCode() As String
        Get
            Return Me._chargeCodeField
        End Get
        Set(value As String)
            Me._chargeCodeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ChargeLevel() As String
        Get
            Return Me._chargeLevelField
        End Get
        Set(value As String)
            Me._chargeLevelField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ChargeDescription() As String
        Get
            Return Me._chargeDescriptionField
        End Get
        Set(value As String)
            Me._chargeDescriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ViolationStatus() As String
        Get
            Return Me._violationStatusField
        End Get
        Set(value As String)
            Me._violationStatusField = value
        End Set
    End Property

    ''' <summary>
    ''' Short range applies: values above 32767 cannot be stored or read.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ChargeCount() As Short
        Get
            Return Me._chargeCountField
        End Get
        Set(value As Short)
            Me._chargeCountField = value
        End Set
    End Property

    ''' <summary>
    ''' Companion flag found by the Specified suffix. It is kept out of the XML as its own element
    ''' but still sent in the data contract form.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute(), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ChargeCountSpecified() As Boolean
        Get
            Return Me._chargeCountFieldSpecified
        End Get
        Set(value As Boolean)
            Me._chargeCountFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CitationNumber() As String
        Get
            Return Me._citationNumberField
        End Get
        Set(value As String)
            Me._citationNumberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property WarrantNumber() As String
        Get
            Return Me._warrantNumberField
        End Get
        Set(value As String)
            Me._warrantNumberField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property BailAmount() As String
        Get
            Return Me._bailAmountField
        End Get
        Set(value As String)
            Me._bailAmountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=8), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestOfficerName() As String
        Get
            Return Me._arrestOfficerNameField
        End Get
        Set(value As String)
            Me._arrestOfficerNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=9), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestOfficerID() As String
        Get
            Return Me._arrestOfficerIdField
        End Get
        Set(value As String)
            Me._arrestOfficerIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=10), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ArrestOfficerAgency() As String
        Get
            Return Me._arrestOfficerAgencyField
        End Get
        Set(value As String)
            Me._arrestOfficerAgencyField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=11), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property TransportOfficerName() As String
        Get
            Return Me._transportOfficerNameField
        End Get
        Set(value As String)
            Me._transportOfficerNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=12), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property TransportOfficerID() As String
        Get
            Return Me._transportOfficerIdField
        End Get
        Set(value As String)
            Me._transportOfficerIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=13), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ReportOfficerName() As String
        Get
            Return Me._reportOfficerNameField
        End Get
        Set(value As String)
            Me._reportOfficerNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=14), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ReportOfficerID() As String
        Get
            Return Me._reportOfficerIdField
        End Get
        Set(value As String)
            Me._reportOfficerIdField = value
        End Set
    End Property

    ''' <summary>
    ''' Written with its full date and time, and only when CourtAppearanceDateTimeSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=15), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CourtAppearanceDateTime() As Date
        Get
            Return Me._courtAppearanceDateTimeField
        End Get
        Set(value As Date)
            Me._courtAppearanceDateTimeField = value
        End Set
    End Property

    ''' <summary>
    ''' Set it to True together with CourtAppearanceDateTime when a court time is known; otherwise
    ''' the value is dropped on writing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute(), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CourtAppearanceDateTimeSpecified() As Boolean
        Get
            Return Me._courtAppearanceDateTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me._courtAppearanceDateTimeFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Health and risk screening answers for the arrested person, written in 15 ordered elements. Most
''' flags are text rather than Boolean.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(), _
 System.Runtime.Serialization.DataContractAttribute()> _
Public Class HealthAndSafetyType
    Inherits Object

    ''' <summary>
    ''' Flags in this class are strings, so any text is accepted and no yes/no check is made here.
    ''' </summary>
    Private _isSuicidalField As String

    Private _isClaimingInjuryField As String

    Private _injuryDescriptionField As String

    Private _isInjuryClearedField As String

    ''' <summary>
    ''' The only numeric field in this class. Like the other optional value types, it relies on a
    ''' Specified companion to be sent.
    ''' </summary>
    Private _treatedByField As Short

    ''' <summary>
    ''' While False, TreatedBy is left out of the XML even if a value is stored.
    ''' </summary>
    Private _treatedByFieldSpecified As Boolean

    Private _isClaimingIllnessField As String

    Private _illnessDescriptionField As String

    Private _isIllnessValidField As String

    Private _medicalDescriptionField As String

    Private _primaryPhysicianField As String

    Private _mentalHealthDescriptionField As String

    Private _isViolenceThreatField As String

    Private _isEscapeThreatField As String

    Private _remarksTextField As String

    Private _isDvRelatedField As String

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsSuicidal() As String
        Get
            Return Me._isSuicidalField
        End Get
        Set(value As String)
            Me._isSuicidalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsClaimingInjury() As String
        Get
            Return Me._isClaimingInjuryField
        End Get
        Set(value As String)
            Me._isClaimingInjuryField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property InjuryDescription() As String
        Get
            Return Me._injuryDescriptionField
        End Get
        Set(value As String)
            Me._injuryDescriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsInjuryCleared() As String
        Get
            Return Me._isInjuryClearedField
        End Get
        Set(value As String)
            Me._isInjuryClearedField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when TreatedBySpecified is True. For example, TreatedBy 2 with the flag False
    ''' sends no TreatedBy element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property TreatedBy() As Short
        Get
            Return Me._treatedByField
        End Get
        Set(value As Short)
            Me._treatedByField = value
        End Set
    End Property

    ''' <summary>
    ''' The XmlSerializer matches this flag to TreatedBy by its name. Reading a TreatedBy element
    ''' sets it to True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute(), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property TreatedBySpecified() As Boolean
        Get
            Return Me._treatedByFieldSpecified
        End Get
        Set(value As Boolean)
            Me._treatedByFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsClaimingIllness() As String
        Get
            Return Me._isClaimingIllnessField
        End Get
        Set(value As String)
            Me._isClaimingIllnessField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IllnessDescription() As String
        Get
            Return Me._illnessDescriptionField
        End Get
        Set(value As String)
            Me._illnessDescriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsIllnessValid() As String
        Get
            Return Me._isIllnessValidField
        End Get
        Set(value As String)
            Me._isIllnessValidField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=8), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MedicalDescription() As String
        Get
            Return Me._medicalDescriptionField
        End Get
        Set(value As String)
            Me._medicalDescriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=9), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PrimaryPhysician() As String
        Get
            Return Me._primaryPhysicianField
        End Get
        Set(value As String)
            Me._primaryPhysicianField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=10), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MentalHealthDescription() As String
        Get
            Return Me._mentalHealthDescriptionField
        End Get
        Set(value As String)
            Me._mentalHealthDescriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=11), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsViolenceThreat() As String
        Get
            Return Me._isViolenceThreatField
        End Get
        Set(value As String)
            Me._isViolenceThreatField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=12), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsEscapeThreat() As String
        Get
            Return Me._isEscapeThreatField
        End Get
        Set(value As String)
            Me._isEscapeThreatField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=13), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property RemarksText() As String
        Get
            Return Me._remarksTextField
        End Get
        Set(value As String)
            Me._remarksTextField = value
        End Set
    End Property

    ''' <summary>
    ''' Last element at Order 14. A new element added to this class would need Order 15 or higher to
    ''' keep the sequence rising.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=14), _
     System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsDvRelated() As String
        Get
            Return Me._isDvRelatedField
        End Get
        Set(value As String)
            Me._isDvRelatedField = value
        End Set
    End Property
End Class
