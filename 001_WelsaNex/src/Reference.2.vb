' Defines serializable data classes for person, identification, juvenile guardian and message
' data; each property wraps one private field so XmlSerializer and DataContractSerializer can both
' read and write it. XmlElement Order values fix the sequence in which child elements are written
' and expected. Each Date that may be absent is paired with a Boolean ...Specified property marked
' XmlIgnore: XmlSerializer writes the date element only when that flag is True, and sets the flag
' when it reads the element. The message classes form a chain rooted at BaseMessageType, whose
' change notification is raised by the derived setters.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization



'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class OtherPersonType
    
    ''' <summary>
    ''' The accessors below do no validation, so Nothing or empty strings pass straight to
    ''' serialization; a Nothing string is left out of the XML rather than written as an empty
    ''' element.
    ''' </summary>
    Private _personTypeField As String
    
    Private _personFirstNameField As String
    
    Private _personMiddleNameField As String
    
    Private _personSurNameField As String
    
    ''' <summary>
    ''' A Date is a value type and cannot be Nothing, so it defaults to DateTime.MinValue; whether
    ''' it is present is tracked by _personDobFieldSpecified instead.
    ''' </summary>
    Private _personDobField As Date
    
    Private _personDobFieldSpecified As Boolean
    
    Private _relationshipTypeField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PersonType() As String
        Get
            Return Me._personTypeField
        End Get
        Set
            Me._personTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PersonFirstName() As String
        Get
            Return Me._personFirstNameField
        End Get
        Set
            Me._personFirstNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PersonMiddleName() As String
        Get
            Return Me._personMiddleNameField
        End Get
        Set
            Me._personMiddleNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PersonSurName() As String
        Get
            Return Me._personSurNameField
        End Get
        Set
            Me._personSurNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=4),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PersonDob() As Date
        Get
            ' DataType "date" makes XmlSerializer write only the calendar part, so a value holding
            ' 14:30 is written with year, month and day only, and the time is lost on a round
            ' trip.
            Return Me._personDobField
        End Get
        Set
            ' Setting the date does not set PersonDobSpecified; both must be set for the date to
            ' appear in XmlSerializer output.
            Me._personDobField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute(),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PersonDobSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML, yet DataMember still puts it in the data
            ' contract, where it appears as an ordinary member.
            Return Me._personDobFieldSpecified
        End Get
        Set
            Me._personDobFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property RelationshipType() As String
        Get
            Return Me._relationshipTypeField
        End Get
        Set
            Me._relationshipTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class IdentificationType
    
    ''' <summary>
    ''' The ID comes first (Order 0), then the free text naming what kind of identifier it is (Order
    ''' 1).
    ''' </summary>
    Private _identificationIdField As String
    
    Private _identificationCategoryDescriptionTextField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property IdentificationID() As String
        Get
            Return Me._identificationIdField
        End Get
        Set
            Me._identificationIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property IdentificationCategoryDescriptionText() As String
        Get
            Return Me._identificationCategoryDescriptionTextField
        End Get
        Set
            Me._identificationCategoryDescriptionTextField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class JuvenileOnlyType
    
    Private _guardianTypeField As String
    
    Private _guardianNotifiedField As String
    
    Private _guardianNotifiedByField As String
    
    ''' <summary>
    ''' Unlike the date-only DOB fields, this carries no DataType, so XmlSerializer writes the full
    ''' date and time.
    ''' </summary>
    Private _notificationDateTimeField As Date
    
    Private _notificationDateTimeFieldSpecified As Boolean
    
    ''' <summary>
    ''' XmlArray wraps the entries in one Guardians element, each written as a Guardian child; a
    ''' Nothing array writes no wrapper at all, while an empty array writes an empty wrapper.
    ''' </summary>
    Private _guardiansField() As GuardianType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianType() As String
        Get
            Return Me._guardianTypeField
        End Get
        Set
            Me._guardianTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianNotified() As String
        Get
            Return Me._guardianNotifiedField
        End Get
        Set
            Me._guardianNotifiedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianNotifiedBy() As String
        Get
            Return Me._guardianNotifiedByField
        End Get
        Set
            Me._guardianNotifiedByField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property NotificationDateTime() As Date
        Get
            Return Me._notificationDateTimeField
        End Get
        Set
            ' Like the DOB dates, this value is written by XmlSerializer only when
            ' NotificationDateTimeSpecified is True.
            Me._notificationDateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute(),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property NotificationDateTimeSpecified() As Boolean
        Get
            Return Me._notificationDateTimeFieldSpecified
        End Get
        Set
            Me._notificationDateTimeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=4),  _
     System.Xml.Serialization.XmlArrayItemAttribute("Guardian", IsNullable:=false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Guardians() As GuardianType()
        Get
            ' The getter returns the stored array itself, so changes a caller makes to its
            ' elements show up in this object.
            Return Me._guardiansField
        End Get
        Set
            Me._guardiansField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class GuardianType
    
    ''' <summary>
    ''' Names, phone numbers and the address are kept as unparsed strings; no format is enforced
    ''' here.
    ''' </summary>
    Private _guardianFullNameField As String
    
    Private _guardianGenderField As String
    
    Private _guardianRaceField As String
    
    Private _guardianDobField As Date
    
    Private _guardianDobFieldSpecified As Boolean
    
    Private _guardianTelephoneNumberField As String
    
    Private _guardianCellularTelephoneNumberField As String
    
    Private _guardianAddressFullTextField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianFullName() As String
        Get
            Return Me._guardianFullNameField
        End Get
        Set
            Me._guardianFullNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianGender() As String
        Get
            Return Me._guardianGenderField
        End Get
        Set
            Me._guardianGenderField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianRace() As String
        Get
            Return Me._guardianRaceField
        End Get
        Set
            Me._guardianRaceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=3),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianDob() As Date
        Get
            ' Same date-only handling as PersonDob: written as year-month-day, and only when
            ' GuardianDobSpecified is True.
            Return Me._guardianDobField
        End Get
        Set
            Me._guardianDobField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute(),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianDobSpecified() As Boolean
        Get
            Return Me._guardianDobFieldSpecified
        End Get
        Set
            Me._guardianDobFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianTelephoneNumber() As String
        Get
            Return Me._guardianTelephoneNumberField
        End Get
        Set
            Me._guardianTelephoneNumberField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianCellularTelephoneNumber() As String
        Get
            Return Me._guardianCellularTelephoneNumberField
        End Get
        Set
            Me._guardianCellularTelephoneNumberField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property GuardianAddressFullText() As String
        Get
            Return Me._guardianAddressFullTextField
        End Get
        Set
            Me._guardianAddressFullTextField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(BaseMetadataMessageType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(BaseMetadataAcknowledgementType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(PrebookingType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(HousingQueryType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(MugshotQueryType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(BaseAcknowledgementType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(PrebookingResponseType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(HousingQueryResponseType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(MugshotQueryResponseType)),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.syvatia.com/esb/common/1.0"),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class BaseMessageType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    '''<remarks/>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Protected so only derived message classes raise the event, as the MessageMetadata and Item
    ''' setters do; RaiseEvent does nothing when no handler is attached. The XmlInclude list on this
    ''' class lets XmlSerializer accept any listed subtype where a BaseMessageType is declared,
    ''' naming it with an xsi:type marker.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(BaseMetadataAcknowledgementType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(PrebookingType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(HousingQueryType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(MugshotQueryType)),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.syvatia.com/esb/common/1.0"),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class BaseMetadataMessageType
    Inherits BaseMessageType
    
    ''' <summary>
    ''' Base-class elements are written before those of derived classes, so this metadata leads
    ''' every message that inherits from here.
    ''' </summary>
    Private _messageMetadataField As MessageMetadata
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.syvatia.com/esb/common/1.0", Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property MessageMetadata() As MessageMetadata
        Get
            Return Me._messageMetadataField
        End Get
        Set
            Me._messageMetadataField = value
            ' The event fires on every set, even when the new value equals the old one, so
            ' listeners must tolerate repeats.
            Me.RaisePropertyChanged("MessageMetadata")
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.syvatia.com/esb/common/1.0"),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class BaseMetadataAcknowledgementType
    Inherits BaseMetadataMessageType
    
    ''' <summary>
    ''' Holds either an ErrorMessage object or a success string. The two XmlElement attributes map
    ''' each runtime type to an element name, so an ErrorMessage is written as ErrorMessage and a
    ''' String as MessageSuccess; reading sets Item from whichever element is present. Both share
    ''' Order 0 because they fill the same single slot.
    ''' </summary>
    Private _itemField As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ErrorMessage", GetType(ErrorMessage), Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute("MessageSuccess", GetType(String), Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Item() As Object
        Get
            Return Me._itemField
        End Get
        Set
            Me._itemField = value
            ' The notification name must match the property name exactly, or bound listeners will
            ' not refresh.
            Me.RaisePropertyChanged("Item")
        End Set
    End Property
End Class
