Imports System.ServiceModel
Imports System.Threading

''' <summary>
''' Does the part that IIS does for RegJinHandler.svc: opens RegJin with the service settings of
''' ../src/Web.config and serves until the process is stopped.
''' </summary>
Module Program
    Sub Main()
        Dim host As New ServiceHost(GetType(RegJin))
        host.Open()
        For Each endpoint In host.Description.Endpoints
            Console.WriteLine("RegJin listening on " & endpoint.Address.ToString)
        Next
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
