''' <summary>
''' The signed document as it is sent to the tax office: its XML text.
''' </summary>
Public Class RecepcionPV
    Public Property comprobanteXml As String
End Class
