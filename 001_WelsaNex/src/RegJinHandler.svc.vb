' Implements the jail management service contract by handing each request to a SQL Server stored
' procedure and shaping its scalar result into a reply. Each public operation checks its payload
' and calls a private Execute method, which serializes the payload with SerializeRequest, logs it,
' passes it as one VarChar parameter and reads back a single value: XML deserialized into the
' reply for housing and mugshot queries, an ID string for prebooking. SendBookingConfirmation
' works outward, fetching a body from the database and posting it in a SOAP envelope to a
' configured address.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Data.Odbc
Imports System.Xml
Imports System.Configuration
Imports System.Data.SqlClient

<ServiceBehavior(Namespace:="http://regjin.calrevik.gov/wsdl/1.0")>
Public Class RegJin
    Implements IJailManagementService

    ''' <summary>
    ''' Always returns a reply: a null payload or a thrown exception puts "Error: ..." in
    ''' HqResponse, a failed query puts "No Result" there, and success returns the object
    ''' deserialized by ExecuteHousingQuery. That method catches everything inside its own Try, so
    ''' this Catch only sees failures raised before it, such as a missing ConnStr entry or a
    ''' serialization error.
    ''' </summary>
    Public Function HousingQuery(request As HousingQueryRequest) As HousingQueryResponse Implements IJailManagementService.HousingQuery
        Dim response As New HousingQueryResponse
        Dim responsePayload As New HousingQueryResultPayloadType
        If request.HousingQuery Is Nothing Then
            responsePayload.HqResponse = "Error: Housing Query is null"
            response.HousingQueryResponse1 = New HousingQueryResponseType
            response.HousingQueryResponse1.HousingQueryResultPayload = responsePayload
            Return response
        End If
        Try
            If ExecuteHousingQuery(request, response) = False Then
                responsePayload.HqResponse = "No Result"
                response.HousingQueryResponse1 = New HousingQueryResponseType
                response.HousingQueryResponse1.HousingQueryResultPayload = responsePayload
            End If
        Catch ex As Exception
            responsePayload.HqResponse = "Error: " & ex.ToString
            response.HousingQueryResponse1 = New HousingQueryResponseType
            response.HousingQueryResponse1.HousingQueryResultPayload = responsePayload
            Return response
        End Try
        Return response
    End Function

    ''' <summary>
    ''' Response is ByRef so a successful parse replaces the caller's object wholesale; any
    ''' exception from opening, executing or parsing is swallowed and reported as False.
    ''' </summary>
    Private Function ExecuteHousingQuery(request As HousingQueryRequest, ByRef response As HousingQueryResponse) As Boolean
        Dim connectionString As String = ConfigurationManager.ConnectionStrings("ConnStr").ConnectionString
        Dim connection As New SqlConnection(connectionString)
        Dim cmd As New SqlCommand("sp_RegJIN_HousingQuery", connection)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = connection
        Dim requestXml As String = SerializeRequest(Of HousingQueryType)(request.HousingQuery)
        Log(requestXml, "Housing Query", "Request")
        cmd.Parameters.Add("@Parm", SqlDbType.VarChar).Value = requestXml
        Try
            connection.Open()
            ' ExecuteScalar gives the first column of the first row; with no rows it is Nothing,
            ' so the byte conversion below throws and the method returns False.
            Dim responseXml = cmd.ExecuteScalar()
            Log(responseXml, "Housing Query", "Response")
            ' Build memory stream and store the returned data into it
            Dim ms As New BufferedStream(New MemoryStream())
            ' ASCII maps each character to exactly one byte, so responseXml.Length equals the byte
            ' count; characters outside ASCII become '?' before parsing.
            ms.Write(System.Text.Encoding.ASCII.GetBytes(responseXml), 0, responseXml.Length)
            ' The write left the position at the end; without rewinding, the XmlReader would find
            ' nothing to read.
            ms.Seek(0, SeekOrigin.Begin)
            Dim readerSerializer As New XmlSerializer(GetType(HousingQueryResponse))
            Using reader As XmlReader = XmlReader.Create(ms)
                response = readerSerializer.Deserialize(reader)
            End Using
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Runs on every path, including the Returns in Try and Catch, so the connection is
            ' released whether the query succeeds or fails.
            connection.Close()
            connection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same flow as HousingQuery, but fallback text goes in MugDate, and both a null payload and a
    ''' failed query yield "No Result".
    ''' </summary>
    Public Function MugshotQuery(request As MugshotQueryRequest) As MugshotQueryResponse Implements IJailManagementService.MugshotQuery
        Dim response As New MugshotQueryResponse
        Dim responsePayload As New MugshotQueryResponsePayloadType
        If request.MugshotQuery Is Nothing Then
            responsePayload.MugDate = "No Result"
            response.MugshotQueryResponse1.MugshotQueryResponsePayload = responsePayload
            Return response
        End If
        Try
            If ExecuteMugshotQuery(request, response) = False Then
                responsePayload.MugDate = "No Result"
                response.MugshotQueryResponse1.MugshotQueryResponsePayload = responsePayload
                Return response
            End If
        Catch ex As Exception
            responsePayload.MugDate = "Error: " & ex.ToString
            response.MugshotQueryResponse1.MugshotQueryResponsePayload = responsePayload
            Return response
        End Try
        Return response
    End Function

    Private Function ExecuteMugshotQuery(request As MugshotQueryRequest, ByRef response As MugshotQueryResponse) As Boolean
        Dim connectionString As String = ConfigurationManager.ConnectionStrings("ConnStr").ConnectionString
        Dim connection As New SqlConnection(connectionString)
        Dim cmd As New SqlCommand("sp_RegJIN_MugshotQuery", connection)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = connection
        Dim requestXml As String = SerializeRequest(Of MugshotQueryType)(request.MugshotQuery)
        Log(requestXml, "Mugshot Query", "Request")
        cmd.Parameters.Add("@Parm", SqlDbType.VarChar).Value = requestXml
        Try
            connection.Open()
            Dim responseXml = cmd.ExecuteScalar()
            Log(responseXml, "Mugshot Query", "Response")
            ' Build memory stream and store the returned data into it
            Dim ms As New BufferedStream(New MemoryStream())
            ms.Write(System.Text.Encoding.ASCII.GetBytes(responseXml), 0, responseXml.Length)
            ms.Seek(0, SeekOrigin.Begin)
            Dim readerSerializer As New XmlSerializer(GetType(MugshotQueryResponse))
            Using reader As XmlReader = XmlReader.Create(ms)
                response = readerSerializer.Deserialize(reader)
            End Using
            Return True
        Catch ex As Exception
            Return False
        Finally
            connection.Close()
            connection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The payload is created up front and filled by ExecutePrebook, so the Finally attaches it
    ''' after either outcome; the Boolean result is unused because the outcome is already in Item.
    ''' An exception escaping ExecutePrebook, from code before its Try, overwrites Item with "Error:
    ''' " text.
    ''' </summary>
    Public Function Prebooking(request As PrebookingRequest) As PrebookingResponse Implements IJailManagementService.Prebooking
        Dim response As New PrebookingResponse
        Dim rPayload As New PrebookingResponseType
        If request.Prebooking Is Nothing Then
            rPayload.Item = "Error: Prebooking Request is null"
            response.PrebookingResponse1 = rPayload
            Return response
        End If
        Try
            ExecutePrebook(request, rPayload)
        Catch ex As Exception
            rPayload.Item = "Error: " & ex.ToString
        Finally
            response.PrebookingResponse1 = rPayload
        End Try
        Return response
    End Function

    Private Function ExecutePrebook(request As PrebookingRequest, ByRef response As PrebookingResponseType) As Boolean
        Dim connectionString As String = ConfigurationManager.ConnectionStrings("ConnStr").ConnectionString
        Dim connection As New SqlConnection(connectionString)
        Dim cmd As New SqlCommand("sp_RegJIN_InsertPrebook", connection)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = connection
        Dim requestXml As String = SerializeRequest(Of PrebookingType)(request.Prebooking)
        Log(requestXml, "Prebook Query", "Request")
        ' The name must match the procedure's declared parameter, which is @Parm1 here rather than
        ' the @Parm of the query procedures.
        cmd.Parameters.Add("@Parm1", SqlDbType.VarChar).Value = requestXml
        Try
            connection.Open()
            Dim result As Object = cmd.ExecuteScalar()
            ' A database NULL is read as Nothing, since it cannot be converted to String.
            Dim prebookId As String = If(IsDBNull(result), Nothing, result)
            Log(prebookId, "Prebook Query", "Response")
            ' In VB, Nothing = "" is True, so no rows, a database NULL or an empty string all land
            ' on "Update Failed".
            If Not prebookId = "" Then
                ' For a scalar of 4711 the item reads "Success...  Prebook ID: 4711"; a numeric
                ' result becomes text through the implicit String assignment above.
                response.Item = "Success...  Prebook ID: " & prebookId
                Return True
            Else
                response.Item = "Update Failed"
                Return False
            End If
        Catch ex As Exception
            Dim e As New ErrorMessage
            e.Details = ex.ToString
            response.Item = e
            Return False
        Finally
            connection.Close()
            connection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns True even when no row comes back, leaving response as Nothing; a database NULL fails
    ''' the String conversion and is logged and reported as False.
    ''' </summary>
    Private Shared Function ExecuteBookingConfirmation(request As BookingConfirmationInput, ByRef response As String) As Boolean
        Dim connectionString As String = ConfigurationManager.ConnectionStrings("ConnStr").ConnectionString
        Dim connection As New SqlConnection(connectionString)
        Dim cmd As New SqlCommand("sp_RegJIN_BookingConfirmation", connection)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = connection
        cmd.Parameters.Add("@PersonId", SqlDbType.VarChar).Value = request.PersonId
        cmd.Parameters.Add("@IncarcerationId", SqlDbType.VarChar).Value = request.IncarcerationId
        Log("PersonId: " & request.PersonId & "//" & "IncarcerationId: " & request.IncarcerationId, "Booking Confirmation", "Internal")
        Try
            connection.Open()
            response = cmd.ExecuteScalar()
            Log("Response from DB : " & response, "Booking Confirmation", "Internal")
            Return True
        Catch ex As Exception
            Log("Error: " & ex.ToString, "Booking Confirmation", "Internal")
            Return False
        Finally
            connection.Close()
            connection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the database produced a body and the endpoint answered HTTP 200.
    ''' Friend and Shared, so other code in the assembly can send a confirmation without a service
    ''' instance.
    ''' </summary>
    Friend Shared Function SendBookingConfirmation(booking As BookingConfirmationInput) As Boolean
        Dim response As String
        Try
            response = String.Empty
            If ExecuteBookingConfirmation(booking, response) = False Then
                Return False
            End If
            ' fire off the http message
            Dim envelope As New StringBuilder()
            ' The database body is appended as raw, unescaped text, so it must be well-formed XML;
            ' it can use the ns1 and ns2 prefixes declared here.
            envelope.Append("<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:ns2=""http://regjin.calrevik.gov/jms/1.0"" xmlns:ns1=""http://www.syvatia.com/esb/common/1.0""><soapenv:Header/><soapenv:Body>")
            envelope.Append(response)
            envelope.Append("</soapenv:Body></soapenv:Envelope>")
            ' A missing RegJinAddress setting makes ToString throw, which lands in the Catch and
            ' returns False.
            Dim req As HttpWebRequest = WebRequest.Create(ConfigurationManager.AppSettings("RegJinAddress").ToString)
            req.Method = "POST"
            Log("Outgoing Message: " & envelope.ToString, "Booking Confirmation", "Outbound")
            Dim sendData As Byte() = System.Text.Encoding.ASCII.GetBytes(envelope.ToString)
            req.ContentType = "text/xml; charset=utf-8"
            ' ContentLength must be set before GetRequestStream and must equal the bytes written,
            ' here the whole sendData array.
            req.ContentLength = sendData.Length
            Using sends As Stream = req.GetRequestStream()
                sends.Write(sendData, 0, sendData.Length)
            End Using
            ' GetResponse throws a WebException for error statuses such as 404 or 500, so those
            ' reach the Catch; this check separates 200 from other non-error statuses.
            Dim res As HttpWebResponse = req.GetResponse
            If res.StatusCode = HttpStatusCode.OK Then
                Log("Response Status Code is OK and StatusDescription is: " & res.StatusDescription, "Booking Confirmation", "Return")
                res.Close()
                Return True
            Else
                res.Close()
            End If
        Catch ex As Exception
            Log("Error Sending: " & ex.ToString, "Booking Confirmation", "Internal")
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Picks namespace prefixes by searching request.ToString, which for a type that does not
    ''' override it is the full type name: a PrebookingType matches the first branch, a
    ''' HousingQueryType the second. A name containing several keywords takes the first match, so
    ''' the branch order matters.
    ''' </summary>
    Private Shared Function SerializeRequest(Of T)(ByVal request As T) As String
        Dim namespaces As New XmlSerializerNamespaces()
        If request.ToString.Contains("Prebooking") Then
            namespaces.Add("cmn", "http://www.syvatia.com/esb/common/1.0")
        ElseIf request.ToString.Contains("HousingQuery") Then
            namespaces.Add("fjs1", "http://regjin.calrevik.gov/jms/1.0")
            namespaces.Add("fjs2", "http://www.syvatia.com/esb/common/1.0")
        ElseIf request.ToString.Contains("MugshotQuery") Then

        End If
        Dim serializer As New XmlSerializer(request.GetType)
        Dim output As String
        Using writer As New StringWriter
            serializer.Serialize(writer, request, namespaces)
            output = writer.ToString
        End Using
        ' StringWriter reports UTF-16, so the XML declaration says encoding="utf-16"; the replace
        ' makes it read utf-8. It changes every occurrence, including any inside data values.
        Return output.Replace("utf-16", "utf-8").Replace("UTF-16", "UTF-8")
    End Function

    ''' <summary>
    ''' Shared, so one lock guards the log file across all service instances and threads in the
    ''' process.
    ''' </summary>
    Private Shared ReadOnly logLock As New Object

    ''' <summary>
    ''' Logging runs unless DebugMessages equals "false"; a missing setting throws to the caller.
    ''' Each entry is three lines: a "time/direction/source:" header, the message, then a dashed
    ''' separator.
    ''' </summary>
    Public Shared Sub Log(msg As String, source As String, direction As String)
        If Not ConfigurationManager.AppSettings("DebugMessages").ToString = "false" Then
            Dim dt As String = Now.ToString & "/" & direction & "/" & source & ":"
            Dim lines As String() = New String(2) {dt, msg, "----------------------------"}

            Dim path As String = "C:\RegJinLog.txt"
            ' Concurrent calls take turns: an open StreamWriter shares the file with no other
            ' writer.
            SyncLock logLock
                If Not File.Exists(path) Then
                    File.Create(path).Dispose()
                End If

                ' Append mode adds entries in call order; Using closes the file before the lock is
                ' released, so the next caller can open it.
                Using sw As StreamWriter = New StreamWriter(path, True)
                    For Each line As String In lines
                        sw.WriteLine(line)
                    Next
                End Using
            End SyncLock
        End If
    End Sub
End Class
