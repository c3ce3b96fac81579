' Declares the WCF service contracts this host exposes. The first is a SOAP-style contract: its
' operations take credentials, ids and optional caller details, and most of them return an
' ExportDetails object. The second is a separate REST contract that is reached over HTTP POST with
' JSON request bodies. The interfaces carry no logic, so an implementing class supplies the
' behaviour and each endpoint's binding decides how messages reach these methods.
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ServiceModel.Web

''' <summary>
''' Operations are named under this namespace in the WSDL and in SOAP messages, so changing it
''' breaks clients built against the current one.
''' </summary>
<ServiceContract(Namespace:="http://JALLEMEXServices")>
Public Interface IATIMSMain
    <OperationContract()>
    Function GetServiceVersion(ByVal version As String) As ExportDetails
    <OperationContract()>
    Function GetConnectionString() As ExportDetails
    ''' <summary>
    ''' Optional defaults here help only VB code that calls through the interface. The WSDL carries
    ''' no default values, so proxy-based clients see every parameter as required.
    ''' </summary>
    <OperationContract()>
    Function RunNIEMService(ByVal exportID As Integer, ByVal formRecordID As Integer, ByVal inmatePrebookID As String, ByVal personnelID As String, ByVal sCallingIP As String, ByVal webServiceAsmxUrl As String, ByVal serviceName As String, ByVal methodName As String, Optional ByVal parameters As String = Nothing) As ExportDetails
    <OperationContract()>
    Function RunStatusExport(ByVal sUsrName As String, ByVal sPwd As String, ByVal iExportID As Integer,
                             ByVal iTypeID As Integer, ByVal person_ID As String, ByVal Corres_ID As String, ByVal PersonnelId As String, Optional ByVal sCallingIp As String = Nothing) As ExportDetails
    <OperationContract()>
    Function Acknowledge(ByVal UsrName As String, ByVal UsrPwd As String, Optional ByVal sCallingIp As String = Nothing) As Boolean
    ''' <summary>
    ''' sErrorMessage and sStatus are ByRef, so WCF carries their final values back in the reply
    ''' alongside the String return value. A client sees them as extra output results.
    ''' </summary>
    <OperationContract()>
    Function PostToFTP(ByVal sUsrName As String, ByVal sPwd As String, ByVal sFilePath As String, ByVal iExportID As String, Optional ByRef sErrorMessage As String = Nothing,
                       Optional ByRef sStatus As String = Nothing, Optional ByVal sCallingIp As String = Nothing, Optional ByVal iDetailAuditFlag As Integer = 0) As String
    <OperationContract()>
    Function RunExport(ByVal sUsrName As String, ByVal sPwd As String, ByVal iExportID As Integer,
                           ByVal sParameter As String, Optional ByVal sCallingIp As String = Nothing, Optional ByVal Parameter2 As String = Nothing, Optional ByVal parameter3 As String = Nothing) As ExportDetails
    <OperationContract()>
    Function RunNIEMExport(ByVal sUsrName As String, ByVal sPwd As String, ByVal iExportID As Integer,
                           ByVal iFormRecordId As String, ByVal InmatePrebookId As String, ByVal PersonnelId As String, Optional ByVal sCallingIp As String = Nothing) As ExportDetails
    ''' <summary>
    ''' Integer parameters defaulted to Nothing take the value 0. An omitted iQueueID, ExportID,
    ''' AuthID or TypeID therefore looks the same to the implementation as an explicit 0.
    ''' </summary>
    <OperationContract()>
    Function RunEventExport(Optional ByVal sFlag As String = Nothing, Optional ByVal PersonnelId As String = Nothing, Optional ByVal sCallingIp As String = Nothing,
                            Optional ByVal iQueueID As Integer = Nothing, Optional ByVal ExportID As Integer = Nothing, Optional ByVal AuthID As Integer = Nothing,
                            Optional ByVal person_ID As String = Nothing, Optional ByVal Corres_ID As String = Nothing, Optional ByVal TypeID As Integer = Nothing) As ExportDetails
    <OperationContract()>
    Function FolderWatch_CheckInputFolder(ByVal FolderWatchId As Integer) As ExportDetails
    <OperationContract()>
    Function RunImport(ByVal FolderWatchImportId As Integer) As Boolean
    <OperationContract()>
    Function RunArchiveORDelete(ByVal FolderWatchImportId As Integer) As Boolean
    <OperationContract()>
    Function RunProcess(ByVal FolderWatchImportId As Integer) As Boolean
    ''' <summary>
    ''' These Subs return no data, but they are not marked IsOneWay, so they remain request-reply. A
    ''' caller blocks until the implementation finishes or the call times out.
    ''' </summary>
    <OperationContract()>
    Sub RunSchedulerEventProcess()
    <OperationContract()>
    Sub ScheduledExportTask()
    <OperationContract()>
    Sub ScheduledFolderWatch()
    <OperationContract()>
    Sub ScheduledStoredProcedure()

    <OperationContract()>
    Function RunReturn(ByVal sUsrName As String, ByVal sPwd As String, ByVal iReturnID As Integer,
                          ByVal sParameter As String, Optional ByVal sCallingIp As String = Nothing) As ExportDetails

    <OperationContract()>
    Function RunTransaction(ByVal sUsrName As String, ByVal sPwd As String, ByVal iTransactionID As Integer,
                          ByVal StrXML As String, Optional ByVal sCallingIp As String = Nothing) As ExportDetails

    <OperationContract()>
    Function ExecuteMoneyTransaction(ByVal InmateNumber As String, ByVal Amount As Decimal) As String

    <OperationContract()>
    Function ExecuteMoneyBatchTransaction(ByVal ContentFile As String, ByVal ContentType As String) As String

    <OperationContract()>
    Function GetInmateDetails(ByVal InmateId As String) As ExportDetails

    <OperationContract()>
    Function DockDetailsXml(ByVal sUserName As String, ByVal sPwd As String, ByVal DockId As String, ByVal WebServiceURL As String, ByVal webSerViceName As String) As String
End Interface

''' <summary>
''' No namespace is given, so WCF's default namespace applies. The WebInvoke attributes take effect
''' only on a web-style HTTP endpoint, where they map URLs to methods.
''' </summary>
<ServiceContract()>
Public Interface IATIMSRest
    ''' <summary>
    ''' The UriTemplate binds path segments to parameters by name. For example, a POST to /Hello/x/y
    ''' gives first = "x" and last = "y". Wrapped style makes the JSON reply an object whose
    ''' HelloResult member holds the returned string.
    ''' </summary>
    <OperationContract()>
    <WebInvoke(Method:="POST",
                    UriTemplate:="/Hello/{first}/{last}",
                    RequestFormat:=WebMessageFormat.Json,
                    ResponseFormat:=WebMessageFormat.Json,
                    BodyStyle:=WebMessageBodyStyle.Wrapped)>
    Function Hello(ByVal first As String, ByVal last As String) As String

    ''' <summary>
    ''' WrappedRequest requires the JSON body to be an object with a request member that holds the
    ''' WSRequest fields, while the reply is written as bare XML. Whatever runtime type the
    ''' implementation returns as Object must be one the XML serializer can write.
    ''' </summary>
    <OperationContract()>
    <WebInvoke(Method:="POST",
                    UriTemplate:="RunReturn",
                    RequestFormat:=WebMessageFormat.Json,
                    ResponseFormat:=WebMessageFormat.Xml,
                    BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
    Function RunReturn(ByVal request As JALLEMEXRest.WSRequest) As Object
End Interface
