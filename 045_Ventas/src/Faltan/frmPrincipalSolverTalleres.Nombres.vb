' Names that the files of frmPrincipalSolverTalleres use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmPrincipalSolverTalleres

    Private Function AlbaranesActivos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class Usuario1
        Public Shared ReadOnly Albaranes_Ver As Object
        Public Shared ReadOnly CobrosFacturas_Ver As Object
        Public Shared ReadOnly Devoluciones_Ver As Object
        Public Shared ReadOnly DevolucionesAlbaranes_Ver As Object
        Public Shared ReadOnly Remesas_Ver As Object
        Public Shared ReadOnly RemesasAlbaranes_Ver As Object
        Public Shared ReadOnly VerFacturas_Ver As Object
    End Class
    Friend Class ventasTalleres
        Public Shared ReadOnly frm_Caja_Etiqueta As Object
        Public Shared ReadOnly frmAbono_Etiqueta As Object
        Public Shared ReadOnly frmAbonoAlbaran_Etiqueta As Object
        Public Shared ReadOnly frmBuscarVenta_Cliente As Object
        Public Shared ReadOnly frmHistoricoDevoluciones_Etiqueta As Object
        Public Shared ReadOnly frmModificar_Etiqueta As Object
        Public Shared ReadOnly frmNuevaRemesa_Etiqueta As Object
        Public Shared ReadOnly frmPagoFactura_Etiqueta As Object
        Public Shared ReadOnly frmReimpresion_Etiqueta As Object
    End Class

End Class
