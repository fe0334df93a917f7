' The tax office's JSON reply: the state of the document and the reply XML in Base64.
Public Class RespuestaHaciendaPV
    Public Property ind_estado As String
    Public Property respuesta_xml As String
End Class

' The issuer as a JSON reply gives it; the status queries declare it and fill nothing from it.
Public Class EmisorPVJS
    Public Property Nombre As String
    Public Property Identificacion_Numero As String
End Class
