' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls ConfigurarPermisos (17 names).

Partial Class frmPrincipal

    Private EntornoTrabajo As Object
    Private cambiarBoletasFacSimp As Object
    Private Function permiso(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function sinUsuarioActivo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class EntornosTrabajo
        Public Shared ReadOnly Hosteleria As Object
        Public Shared ReadOnly TiendaRopa As Object
    End Class
    Friend Class codigosPermiso
        Public Shared ReadOnly COBRAR_ALBARANES As Object
        Public Shared ReadOnly COBRAR_FACTURAS As Object
        Public Shared ReadOnly CONSULTAR_ABONOS As Object
        Public Shared ReadOnly CONSULTAR_ALBARANES As Object
        Public Shared ReadOnly CONSULTAR_BOLETAS As Object
        Public Shared ReadOnly CONSULTAR_DEVOLUCIONES_ALBARAN As Object
        Public Shared ReadOnly CONSULTAR_FACTURAS As Object
        Public Shared ReadOnly CONSULTAR_PRESUPUESTOS As Object
        Public Shared ReadOnly CONSULTAR_REMESAS As Object
        Public Shared ReadOnly CONSULTAR_REMESAS_ALBARANES As Object
        Public Shared ReadOnly REIMPRIMIR_FACTURAS As Object
    End Class

End Class
