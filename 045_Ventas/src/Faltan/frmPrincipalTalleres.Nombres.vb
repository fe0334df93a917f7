' Names that the files of frmPrincipalTalleres use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmPrincipalTalleres

    Private Name_Facturas_Archi_Talleres As Object
    Private NAME_LISTA_VENTAS As Object
    Private FACTURA As Object
    Private Name_Facturas_Presu_Talleres As Object
    Private Name_Facturas_Delet_Talleres As Object
    Private NAME_LISTA_ABONOS As Object
    Private Name_Facturas_Talleres As Object
    Private Name_Facturas_Ayuda_Talleres As Object
    Private VENTA As Object
    Private registroPrincipal As Object
    Private crearTicket As Object
    Private CLIENTE_PUBLICO As Object

    Friend Class OrganizaBotonesAgenda
        Public Shared ReadOnly ENTRADA As Object
    End Class
    Friend Class TipoDocumentoImpreso
        Public Shared ReadOnly Factura As Object
        Public Shared ReadOnly TallerCliente As Object
    End Class

End Class
