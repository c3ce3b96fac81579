' Defines XML message data types and a client service contract with three request-reply
' operations. Each data class keeps its values in private fields and raises PropertyChanged with
' the property name on every set, without checking whether the value actually changed. The types
' nest: MessageMetadata holds a Distribution, which holds one sender Agency and an array of
' recipient Agency objects. XmlElement Order attributes fix the element sequence written and
' expected. The interface operations use the XmlSerializer, so the XML attributes, not the
' data-contract ones, shape messages for those calls.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization


''' <summary>
''' AnonymousType:=true means the schema has no named type for this class; it matches an element
''' whose complex type is declared inline. The class pairs a text Details value with a raw XML
''' element.
''' </summary>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.obsglobal.com/esb/common/1.0"),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class ErrorMessage
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' When this is Nothing, the XmlSerializer leaves the Details element out entirely, because
    ''' reference-typed members without IsNullable are omitted when null.
    ''' </summary>
    Private _detailsField As String
    
    ''' <summary>
    ''' Kept as a DOM XmlElement, so markup of any shape can be carried without a matching class.
    ''' </summary>
    Private _originalMessageField As System.Xml.XmlElement
    
    ''' <summary>
    ''' Once any member uses Order, the XmlSerializer requires Order on every serialized element
    ''' member of the class. A new property here must therefore take the next number, 2, or
    ''' serialization throws.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.obsglobal.com/esb/common/1.0", Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Details() As String
        Get
            Return Me._detailsField
        End Get
        Set
            Me._detailsField = value
            Me.RaisePropertyChanged("Details")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.obsglobal.com/esb/common/1.0", Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property OriginalMessage() As System.Xml.XmlElement
        Get
            Return Me._originalMessageField
        End Get
        Set
            Me._originalMessageField = value
            Me.RaisePropertyChanged("OriginalMessage")
        End Set
    End Property
    
    ''' <summary>
    ''' Stays Nothing until a handler subscribes.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' VB's RaiseEvent does nothing when no handler is attached, so no null check is needed before
    ''' raising.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.obsglobal.com/esb/common/1.0"),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class Distribution
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private _senderField As Agency
    
    ''' <summary>
    ''' Holds the recipients. XmlElement("Recipient") on an array writes each item as a repeated
    ''' Recipient sibling with no wrapping container element. With two agencies, the output has two
    ''' Recipient elements after Sender; Nothing writes none.
    ''' </summary>
    Private _recipientField() As Agency
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Sender() As Agency
        Get
            Return Me._senderField
        End Get
        Set
            Me._senderField = value
            Me.RaisePropertyChanged("Sender")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("Recipient", Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Recipient() As Agency()
        Get
            Return Me._recipientField
        End Get
        Set
            ' The array reference itself is stored, so later changes to individual items raise no
            ' PropertyChanged event.
            Me._recipientField = value
            Me.RaisePropertyChanged("Recipient")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Used both as the Distribution sender and as each recipient. Its two strings are written in the
''' order AgencyId, then Name.
''' </summary>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.obsglobal.com/esb/common/1.0"),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class Agency
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private _agencyIdField As String
    
    Private _nameField As String
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property AgencyId() As String
        Get
            Return Me._agencyIdField
        End Get
        Set
            Me._agencyIdField = value
            Me.RaisePropertyChanged("AgencyId")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Name() As String
        Get
            Return Me._nameField
        End Get
        Set
            Me._nameField = value
            Me.RaisePropertyChanged("Name")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Another anonymous schema type. Its seven members are written in Order 0 to 6, ending with the
''' nested Distribution element.
''' </summary>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.obsglobal.com/esb/common/1.0"),  _
 System.Runtime.Serialization.DataContractAttribute()>  _
Public Class MessageMetadata
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private _processTypeField As String
    
    Private _messageTypeField As String
    
    Private _correlationReferenceIdField As String
    
    Private _messageReferenceIdField As String
    
    Private _replyToReferenceIdField As String
    
    ''' <summary>
    ''' Date is a value type, so this member is never omitted. An unset value serializes as
    ''' DateTime.MinValue rather than being left out.
    ''' </summary>
    Private _messageDateTimeField As Date
    
    Private _distributionField As Distribution
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ProcessType() As String
        Get
            Return Me._processTypeField
        End Get
        Set
            Me._processTypeField = value
            Me.RaisePropertyChanged("ProcessType")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property MessageType() As String
        Get
            Return Me._messageTypeField
        End Get
        Set
            Me._messageTypeField = value
            Me.RaisePropertyChanged("MessageType")
        End Set
    End Property
    
    ''' <summary>
    ''' The XML element takes the property's spelling, CorrelationReferenceID, not the field's;
    ''' renaming the property changes the wire format.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property CorrelationReferenceID() As String
        Get
            Return Me._correlationReferenceIdField
        End Get
        Set
            Me._correlationReferenceIdField = value
            Me.RaisePropertyChanged("CorrelationReferenceID")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=3),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property MessageReferenceID() As String
        Get
            Return Me._messageReferenceIdField
        End Get
        Set
            Me._messageReferenceIdField = value
            Me.RaisePropertyChanged("MessageReferenceID")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=4),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ReplyToReferenceID() As String
        Get
            Return Me._replyToReferenceIdField
        End Get
        Set
            Me._replyToReferenceIdField = value
            Me.RaisePropertyChanged("ReplyToReferenceID")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=5),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property MessageDateTime() As Date
        Get
            Return Me._messageDateTimeField
        End Get
        Set
            Me._messageDateTimeField = value
            Me.RaisePropertyChanged("MessageDateTime")
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing omits the whole Distribution subtree, sender and recipients included, from the
    ''' output.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Distribution() As Distribution
        Get
            Return Me._distributionField
        End Get
        Set
            Me._distributionField = value
            Me.RaisePropertyChanged("Distribution")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' XmlRoot renames the element to QueryRequestor when an instance is serialized as the document
''' root. Without Order attributes, its four properties are written in declaration order. Unlike the
''' other classes, it carries no Serializable or DataContract attributes.
''' </summary>
<System.Xml.Serialization.XmlRootAttribute("QueryRequestor")>  _
Public Class QueryRequestorType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private _requestorIdField As String
    
    Private _requestorDevTypeField As String
    
    Private _requestorSysNameField As String
    
    Private _messageThreadIdField As String
    
    Public Property RequestorID() As String
        Get
            Return Me._requestorIdField
        End Get
        Set
            Me._requestorIdField = value
            Me.RaisePropertyChanged("RequestorID")
        End Set
    End Property
    
    Public Property RequestorDevType() As String
        Get
            Return Me._requestorDevTypeField
        End Get
        Set
            Me._requestorDevTypeField = value
            Me.RaisePropertyChanged("RequestorDevType")
        End Set
    End Property
    
    Public Property RequestorSysName() As String
        Get
            Return Me._requestorSysNameField
        End Get
        Set
            Me._requestorSysNameField = value
            Me.RaisePropertyChanged("RequestorSysName")
        End Set
    End Property
    
    Public Property MessageThreadID() As String
        Get
            Return Me._messageThreadIdField
        End Get
        Set
            Me._messageThreadIdField = value
            Me.RaisePropertyChanged("MessageThreadID")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' ConfigurationName is the value that a client endpoint's contract setting in configuration must
''' match for this interface to be used.
''' </summary>
<System.ServiceModel.ServiceContractAttribute([Namespace]:="http://jms.agency.example/wsdl/1.0", ConfigurationName:="IJailManagementService")>  _
Public Interface IJailManagementService
    
    ''' <summary>
    ''' Action and ReplyAction set the SOAP action on the request and the reply, and WCF matches
    ''' messages to operations by these strings, so they must agree exactly with the remote side.
    ''' XmlSerializerFormat switches this operation from DataContractSerializer to XmlSerializer.
    ''' ServiceKnownType adds BaseMessageType to the types the serializer accepts.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://jms.agency.example/wsdl/1.0/HousingQuery", ReplyAction:="http://jms.agency.example/wsdl/1.0/HousingQueryResponse"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(),  _
     System.ServiceModel.ServiceKnownTypeAttribute(GetType(BaseMessageType))>  _
    Function HousingQuery(ByVal request As HousingQueryRequest) As HousingQueryResponse
    
    ''' <summary>
    ''' Follows the same pattern as HousingQuery: one request object in, one response object out,
    ''' with its own action pair and the same serializer settings.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://jms.agency.example/wsdl/1.0/MugshotQuery", ReplyAction:="http://jms.agency.example/wsdl/1.0/MugshotQueryResponse"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(),  _
     System.ServiceModel.ServiceKnownTypeAttribute(GetType(BaseMessageType))>  _
    Function MugshotQuery(ByVal request As MugshotQueryRequest) As MugshotQueryResponse
    
    ''' <summary>
    ''' Follows the same pattern again. Only the action strings and message types differ, so a new
    ''' operation copies all three attributes.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://jms.agency.example/wsdl/1.0/Prebooking", ReplyAction:="http://jms.agency.example/wsdl/1.0/PrebookingResponse"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(),  _
     System.ServiceModel.ServiceKnownTypeAttribute(GetType(BaseMessageType))>  _
    Function Prebooking(ByVal request As PrebookingRequest) As PrebookingResponse
End Interface
