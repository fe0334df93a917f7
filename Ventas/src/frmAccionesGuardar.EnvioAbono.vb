''' <summary>Sending a credit note of the saved document to the e-invoicing systems.</summary>
Partial Public Class frmAccionesGuardar

    ''' <summary>
    ''' Sends the document numDoc through TicketBAI as EnviarTicketBai does for the saved one;
    ''' gives whether it was not sent correctly.
    ''' </summary>
    Private Function EnviarTicketBai(ByVal cone As ConexionBD.ConexionBD, ByVal numDoc As Long, ByVal tipoDoc As Object, ByVal clave As String,
                                     ByVal abono As Boolean, ByVal autofactura As Object) As Boolean
        MiConexion = cone
        numfactura = numDoc
        esRectificada = abono
        EnviarTicketBai(False)
        Return Not FacturacionElectronicaPV.FuncionesComunes.licenciaActiva
    End Function

    ''' <summary>The same for VERI*FACTU.</summary>
    Private Function EnviarVerifactu(ByVal cone As ConexionBD.ConexionBD, ByVal numDoc As Long, ByVal tipoDoc As Object, ByVal clave As String,
                                     ByVal abono As Boolean, ByVal autofactura As Object) As Boolean
        MiConexion = cone
        numfactura = numDoc
        esRectificada = abono
        EnviarVerifactu(False)
        Return Not FacturacionElectronicaPV.FuncionesComunes.licenciaActiva
    End Function

    ' What the form was opened for, kept by the constructor.
    Private ut As Utilidades.Utilidades1
    Private modificando As Boolean
    Private impFactura As Double
    Private email As String
    Private numVale As Integer
    Private importeVale As Double
    Private convirtiendo As Boolean
    ' Where the form slides to, the centre of the screen.
    Private margen As Integer

    ' The kinds of document the callers open it for.
    Private Const VENTAS_TIPO_FACTURA As String = "FACTURA"
    Private Const VENTAS_TIPO_FACTURA_SIMPLIFICADA As String = "FACTURA SIMPLIFICADA"
    Private Const VENTAS_TIPO_FACTURA_RECTIFICATIVA As String = "FACTURA RECTIFICATIVA"
    Private Const VENTAS_TIPO_TICKET As String = "TICKET"
    Private Const VENTAS_TIPO_INUTILIZAR As String = "INUTILIZAR"
    Private Const VENTAS_TIPO_PRESUPUESTO As String = "PRESUPUESTO"
    ' The databases of the customers the form is tailored for, as their connection strings name them.
    Private Const BASE_DATOS_MULTISERVICIO_PRUEBAS As String = "MULTISERVICIO_PRUEBAS"
    Private Const BASE_DATOS_MULTISERVICIO As String = "MULTISERVICIO"
    Private Const BASE_DATOS_PRIDABEX As String = "PRIDABEX"
    Private Const BASE_DATOS_TOYOTA_GRUPO_VALRONEX_SN As String = "TOYOTA_GRUPO_VALRONEX_SN"
    Private Const BASE_DATOS_TOYOTA_GRUPO_VALRONEX_VDA As String = "TOYOTA_GRUPO_VALRONEX_VDA"
    ' Captions of the title and the buttons.
    Private Const TEXTO As String = ""
    Private Const STRING_GUARDAR As String = "Guardar"
    Private Const STRING_IMPRIMIR As String = "Imprimir"
    Private Const STRING_ENVIAR_EMAIL As String = "Enviar email"
    Private Const STRING_COBRAR As String = "Cobrar"
    Private Const STRING_COBRAR_TICKET As String = "Cobrar ticket"
    Private Const STRING_COBRAR_FACTURA As String = "Cobrar factura"
    Private Const STRING_COBRAR_FACTURA_SIMPLIFICADA As String = "Cobrar factura simplificada"
    Private Const STRING_COBRAR_FACTURA_RECTIFICATIVA As String = "Cobrar factura rectificativa"
    Private Const STRING_FACTURA_RECTIFICATIVA As String = "Factura rectificativa"
    Private Const STRING_IMPRIMIR_PARA_COBRAR_EN_VENTANAS As String = "Imprimir para cobrar en ventanilla"
    Private Const STRING_INUTILIZAR As String = "Inutilizar"
    Private Const STRING_PRESUPUESTO As String = "Presupuesto"
    Private Const STRING_CRITERIO_CAJA_COBRO As String = "Cliente con criterio de caja: la factura se cobra al pagarla"
    Private Const STRING_INFO_VENTA_TRARJA_PAGO As String = "Seleccione cómo desea guardar la venta"

    ''' <summary>The form comes in at the centre of the screen, from where the constructor left it off-screen.</summary>
    Private Sub frmAccionesGuardar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        MiConexion = bd
        u1 = ut
        Left = margen
    End Sub

    ' The invoice number the save gave, and whether the document is a workshop's (set when the form
    ' opens; nothing else reads them).
    Private numFacturaReal As Long
    Private esTaller As Boolean

    ''' <summary>Shows the number the document was saved under.</summary>
    Private Sub MostrarNumeroFactura(ByVal numero As String)
        lblNumVenta.Text = numero
        frDatosVenta.Visible = True
    End Sub

End Class
