' Members the listings read or call that no file of this copy holds. The texts, flags and type
' handles they stand for are hidden from this copy and hold their type's empty value; the loaders
' of a document's observations, whose tables are not in this copy either, leave its list empty.
Partial Class GenerarListado

    Private numserie As String = ""
    Private numfactura As String = ""
    Private ano As String = ""
    Private FacturadoPorTienda As Double = 0
    Private NumVenta As String = ""

    Private Const FacRDEmitidasNoSujetas As String = ""
    Private Const FacRDRecibidasSujetaInversorEU As String = ""
    Private Const FacRDRecibidasSujetaInversorExtracomunitario As String = ""
    Private Const FacRDRecibidasNOSujetasInversor As String = ""

    Private Enum enumClaveRegimen
        FacEmitidasNoSujetas
        FacRecibidasSujetaInversorEspanolEuropeo
        FacRecibidasSujetasNoSujetasPorInversionSujeto
    End Enum

    ''' <summary>
    ''' The discount listing (MostrarDescuento): one row with the discount's date, code and value, as
    ''' the discount report reads it.
    ''' </summary>
    Public Sub CrearListadoDescuento()
        Dim listado As New List(Of DatosListados)
        Dim fila As New DatosListados
        fila.Fecha1 = fechaDescuento
        fila.Texto10 = codDescuento
        fila.Numerico1 = ValorDescuento
        listado.Add(fila)
        listaResultado = listado
    End Sub

    Private Function Redondear(ByVal valor As Double, ByVal decimales As Integer, ByVal modo As MidpointRounding) As Double
        Return Math.Round(valor, decimales, modo)
    End Function

    Private Function ObtenerImpuestoIncluidoXNumVenta(ByVal tabla As Object, ByVal numero As Long) As Boolean
        Return False
    End Function

    Private Function ObtenerTipoVentaAbono(ByVal tabla As Object, ByVal numero As Long) As String
        Return "No Rectificativa"
    End Function

    Private Sub GuardarObsVentaInforme()
    End Sub

    Private Sub GuardarObsTicketInforme()
    End Sub

    Private Sub GuardarObsVentaNotaEntregaInforme()
    End Sub

    Private Sub CargarObservacionesAbono()
    End Sub

    Private Sub CargarObsAlbaranInforme()
    End Sub

    Private Sub CargarObsAlbaranNotaEntregaInforme()
    End Sub

    Private Class TypeHandles2
        Public Shared Function GetTypeHandle() As RuntimeTypeHandle
            Return Nothing
        End Function
        Public Shared Function GetHandle() As RuntimeTypeHandle
            Return Nothing
        End Function
    End Class

    Private Class ReportTypeHandles
        Public Shared Function GetTypeHandle() As RuntimeTypeHandle
            Return Nothing
        End Function
        Public Shared Function GetHandle() As RuntimeTypeHandle
            Return Nothing
        End Function
    End Class

    Private Class IntTypeHandles
        Public Shared Function GetTypeHandle() As RuntimeTypeHandle
            Return GetType(Integer).TypeHandle
        End Function
    End Class

    Private Class BoolArrayHolder
        Public Shared ReadOnly Flags As Boolean() = Nothing
    End Class

End Class
