' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - frmPresupuesto_Load: they run only when posicion > 0, which nothing sets (EditorClick: nothing says
'   what it edits) (4 names: DeshacerEstadosFactura, EditorClick, ExisteClienteEnFactura,
'   InBorrarFactura).
' - nothing in the build calls ComprobarDatosVenta (3 names: LimpiaDatosPantalla, MuestraLineasPago,
'   MuestraTotales).
' - nothing in the build calls BorraPago (2 names: EmpleadoSupervisor, ProcesaBorradoVenta).
' - nothing in the build calls AgruparPrecio (2 names: IRPFTotal, RecargoEquivalenciaTotal).
' - gridDetalles_CellContentClick: nothing says what EditorClick edits (1 name: EditorClick).
' - lblEmail_Click: nothing says which document or text FacturaHistoricoventa mails (1 name:
'   FacturaHistoricoventa).

Partial Class frmRecogida

    Private EmpleadoSupervisor As Object
    Private Function DeshacerEstadosFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EditorClick(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ExisteClienteEnFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FacturaHistoricoventa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InBorrarFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function IRPFTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LimpiaDatosPantalla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraLineasPago(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraTotales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesaBorradoVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RecargoEquivalenciaTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
