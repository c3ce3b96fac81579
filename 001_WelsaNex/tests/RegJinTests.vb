Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.ServiceModel

''' <summary>
''' Calls RegJin as the service host does, against the schema and sample records in db/ behind the
''' SQL Server stand-in; scripts/test.sh starts both.
''' </summary>
Public Class RegJinTests

    ''' <summary>
    ''' Builds a request carrying only the person id and digs the answer text out of the nested
    ''' response objects, so each test compares a single string.
    ''' </summary>
    Private Shared Function Housing(personId As String) As String
        Dim request As New HousingQueryRequest With {.HousingQuery = New HousingQueryType With {.PersonId = personId}}
        Return New RegJin().HousingQuery(request).HousingQueryResponse1.HousingQueryResultPayload.HqResponse
    End Function

    Private Shared Function Psql(sql As String) As String
        ' The -t and -A switches make psql print bare, unaligned values with no headers, so a
        ' one-column query comes back as the plain text that the assertions compare.
        Dim start As New ProcessStartInfo("psql", "-tAc """ & sql & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(start)
            ' Standard output is read to the end before WaitForExit, so a large result cannot fill
            ' the pipe and leave both processes waiting on each other.
            Dim output As String = p.StandardOutput.ReadToEnd().Trim()
            p.WaitForExit()
            Return output
        End Using
    End Function

    <Fact>
    Public Sub NullRequestsAnswerTheirOwnText()
        ' Each operation gets an empty request, and each answers with its own fixed text instead
        ' of throwing.
        Dim service As New RegJin
        Assert.Equal("Error: Housing Query is null", service.HousingQuery(New HousingQueryRequest).HousingQueryResponse1.HousingQueryResultPayload.HqResponse)
        Assert.Equal("No Result", service.MugshotQuery(New MugshotQueryRequest).MugshotQueryResponse1.MugshotQueryResponsePayload.MugDate)
        Assert.Equal("Error: Prebooking Request is null", service.Prebooking(New PrebookingRequest).PrebookingResponse1.Item)
    End Sub

    <Fact>
    Public Sub HousingQueryAnswersTheStoredHousingOrNoResult()
        ' P1001 has a stored housing row in the sample data; P9999 has none, so the service
        ' answers "No Result".
        Assert.Equal("Main Jail / Unit B / Cell 12", Housing("P1001"))
        Assert.Equal("No Result", Housing("P9999"))
    End Sub

    <Fact>
    Public Sub MugshotQueryAnswersTheStoredBytesAndDate()
        Dim request As New MugshotQueryRequest With {.MugshotQuery = New MugshotQueryType With {.PersonId = "P1001"}}
        Dim payload = New RegJin().MugshotQuery(request).MugshotQueryResponse1.MugshotQueryResponsePayload
        Assert.Equal(New Byte() {&H89, &H50, &H4E, &H47, &HD, &HA, &H1A, &HA}, payload.Mugshot)
        Assert.Equal("2026-03-14", payload.MugDate)
    End Sub

    <Fact>
    Public Sub PrebookingStoresTheRequestOrAnswersUpdateFailed()
        ' The GUID in "N" format adds 32 hex digits with no hyphens, so the case number is new on
        ' every run and the lookup below cannot match a row from an earlier run.
        Dim arrest As New ArrestDetailsType With {.CaseNumber = "CASE-" & Guid.NewGuid.ToString("N"), .ArrestNumber = "A-77",
            .ArrestPersonType = New ArrestPersonType With {.FirstName = "Dana", .LastName = "Reyes"}}
        Dim prebooking As New PrebookingType With {.PrebookingPayload = New PrebookingPayloadType With {.ArrestDetails = arrest}}
        Dim answer As String = New RegJin().Prebooking(New PrebookingRequest(prebooking)).PrebookingResponse1.Item
        Assert.StartsWith("Success...  Prebook ID: ", answer)
        ' Removing the fixed success prefix leaves only the id, and CInt below fails the test if
        ' that id is not a number.
        Dim id As String = answer.Substring("Success...  Prebook ID: ".Length)
        Assert.Equal(arrest.CaseNumber & "|A-77|Dana|Reyes", Psql("SELECT concat_ws('|', case_number, arrest_number, first_name, last_name) FROM prebookings WHERE prebook_id = " & CInt(id)))

        ' A prebooking with no payload is not stored, and the service answers "Update Failed".
        Assert.Equal("Update Failed", New RegJin().Prebooking(New PrebookingRequest(New PrebookingType)).PrebookingResponse1.Item)

        ' This round trip shows that IdentificationType keeps its IdentificationID through data
        ' contract serialization.
        Dim serializer As New System.Runtime.Serialization.DataContractSerializer(GetType(IdentificationType))
        Dim stream As New MemoryStream
        serializer.WriteObject(stream, New IdentificationType With {.IdentificationID = "DL-4471", .IdentificationCategoryDescriptionText = "Driver License"})
        ' The stream must be rewound after writing, or ReadObject would start at the end and find
        ' nothing to read.
        stream.Position = 0
        Assert.Equal("DL-4471", DirectCast(serializer.ReadObject(stream), IdentificationType).IdentificationID)
    End Sub

    <Fact>
    Public Sub BookingConfirmationPostsTheProcedureFragment()
        Using listener As New HttpListener
            listener.Prefixes.Add(ConfigurationManager.AppSettings("RegJinAddress"))
            listener.Start()
            ' The listener starts waiting before the confirmation is sent, so the incoming POST is
            ' not missed.
            Dim received = listener.GetContextAsync()
            Dim sent = Task.Run(Function() RegJin.SendBookingConfirmation(New BookingConfirmationInput With {.PersonId = "P1001", .IncarcerationId = "I2001"}))
            ' Waiting on either task keeps the test from hanging when the send ends without
            ' posting anything; the next assertion then reports that case.
            Task.WaitAny(received, sent)
            Assert.True(received.IsCompleted, "nothing was posted")
            Dim context = received.Result
            Dim body As String = New StreamReader(context.Request.InputStream).ReadToEnd()
            ' Closing the response lets the sender's HTTP call finish, so sent.Result can be read.
            context.Response.Close()
            Assert.True(sent.Result)
            Assert.Contains("<soapenv:Body><ns2:BookingConfirmation><ns2:PersonId>P1001</ns2:PersonId><ns2:IncarcerationId>I2001</ns2:IncarcerationId><ns2:BookingNumber>B-2026-0042</ns2:BookingNumber>", body)
        End Using
        ' With the listener disposed and an incarceration id that has no booking, the send answers
        ' False.
        Assert.False(RegJin.SendBookingConfirmation(New BookingConfirmationInput With {.PersonId = "P1001", .IncarcerationId = "I9999"}))
    End Sub

    <Fact>
    Public Sub LogAppendsAnEntry()
        Dim message As String = "entry " & Guid.NewGuid.ToString
        RegJin.Log(message, "Tests", "Internal")
        Assert.Contains("/Internal/Tests:" & Environment.NewLine & message & Environment.NewLine & "----", File.ReadAllText("C:\RegJinLog.txt"))
        ' Five hundred concurrent writes check that every entry arrives whole, each followed by
        ' its separator line, with none lost or interleaved.
        Dim messages = Enumerable.Range(0, 500).Select(Function(i) message & " " & i).ToArray()
        Parallel.ForEach(messages, Sub(m) RegJin.Log(m, "Tests", "Internal"))
        Dim log As String = File.ReadAllText("C:\RegJinLog.txt")
        Assert.All(messages, Sub(m) Assert.Contains(m & Environment.NewLine & "----", log))
    End Sub

    <Fact>
    Public Sub HostedServiceAnswersAHousingQuery()
        Using host As New ServiceHost(GetType(RegJin))
            host.Open()
            ' The client uses a BasicHttpBinding against the host's first base address and calls
            ' the service through the contract interface.
            Dim factory As New ChannelFactory(Of IJailManagementService)(New BasicHttpBinding, New EndpointAddress(host.BaseAddresses(0)))
            Dim request As New HousingQueryRequest With {.HousingQuery = New HousingQueryType With {.PersonId = "P1001"}}
            Assert.Equal("Main Jail / Unit B / Cell 12", factory.CreateChannel().HousingQuery(request).HousingQueryResponse1.HousingQueryResultPayload.HqResponse)
            factory.Close()
        End Using
    End Sub
End Class
