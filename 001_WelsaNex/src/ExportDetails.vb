''' <summary>
''' Result type that the IATIMSMain operations name; nothing in this project reads a member of it.
''' </summary>
Public Class ExportDetails
End Class

Namespace JALLEMEXRest
    ''' <summary>
    ''' Request body of IATIMSRest.RunReturn; nothing in this project reads a member of it.
    ''' </summary>
    Public Class WSRequest
    End Class
End Namespace
