' Names of the sales screens that no file declares. Most are hidden texts and numbers: names whose value
' the program keeps with its hidden texts (the same argument, at the same call of a sister screen, comes
' from Recursos.Cadenas/Enteros, Traduccion or another hidden getter), and whose data is not in the
' repository; each holds the empty value of its type ("", 0) and none decodes anything. The others are
' the program's own names, as each one's comment says: read only by screens that nothing in the program
' opens, or holding the value their reader takes by default.

Partial Class frmPrincipalTalleres
    ' Read only by the workshop menu, which nothing in the program opens (041 opens the shop's, Solver and
    ' TalmeLin menus).
    ' The document type and caption each screen of the workshop menu is opened with; the shop's menu
    ' passes the same arguments as Recursos.Cadenas.Obtener(7096), (5168), (5202), (131126), (19978).
    Private ReadOnly Name_Facturas_Talleres As String = ""
    Private ReadOnly Name_Facturas_Archi_Talleres As String = ""
    Private ReadOnly Name_Facturas_Presu_Talleres As String = ""
    Private ReadOnly Name_Facturas_Delet_Talleres As String = ""
    Private ReadOnly Name_Facturas_Ayuda_Talleres As String = ""
    Private ReadOnly NAME_LISTA_VENTAS As String = ""
    Private ReadOnly NAME_LISTA_ABONOS As String = ""
    ' The restriction that stops a new sale (module, form, button): the shop's menu builds it from
    ' Recursos.Cadenas.Obtener(131435), (131454), (131479).
    Private ReadOnly VENTA As String = ""
    Private ReadOnly registroPrincipal As String = ""
    Private ReadOnly crearTicket As String = ""
    ' The customer a new workshop sale starts on, the till's opening mode and the reprint types: the
    ' shop's menu passes Recursos.Enteros.Obtener(142136), (142192), (142260).
    Private ReadOnly CLIENTE_PUBLICO As Integer = 0
    Private NotInheritable Class OrganizaBotonesAgenda
        Public Const ENTRADA As Integer = 0
    End Class
    Private NotInheritable Class TipoDocumentoImpreso
        Public Const Factura As Integer = 0
        Public Const TallerCliente As Integer = 0
    End Class
End Class

Partial Class frmPrincipalSolverTalleres
    ' Read only by the workshop Solver menu, which nothing in the program opens.
    ' The document type or caption each screen of the workshop Solver menu is opened with (the shop's
    ' menu passes Recursos.Cadenas.Obtener(7096), (5202), (131126) and Recursos.Enteros.Obtener(142260)).
    Private NotInheritable Class ventasTalleres
        Public Shared ReadOnly frm_Caja_Etiqueta As String = ""
        Public Shared ReadOnly frmAbono_Etiqueta As String = ""
        Public Shared ReadOnly frmAbonoAlbaran_Etiqueta As String = ""
        Public Shared ReadOnly frmBuscarVenta_Cliente As String = ""
        Public Shared ReadOnly frmHistoricoDevoluciones_Etiqueta As String = ""
        Public Shared ReadOnly frmModificar_Etiqueta As String = ""
        Public Shared ReadOnly frmNuevaRemesa_Etiqueta As String = ""
        Public Shared ReadOnly frmPagoFactura_Etiqueta As String = ""
        Public Shared ReadOnly frmReimpresion_Etiqueta As Integer = 0
    End Class
End Class

Partial Class frmPrincipalSolver
    ' The program's own setting: "G" picks the distribution customers over the plain ones (the shop's
    ' menu makes the same choice by hidden texts, TamTexto against Recursos.Cadenas.Obtener(130834),
    ' (130922)). No file sets it, so the quotes open the plain customers, as an installation without
    ' distribution does.
    Private ReadOnly TipoCiudad As String = ""
End Class

Partial Module Principal
    ' The terminal that the invoice editor looks up by disk number and processor: its SQL is hidden in
    ' the only lookup the tree holds under that key (022's frm_Impresoras.ObtenerTerminal reads it
    ' through StringTable.String_Encriptado); nothing reads what it finds.
    Friend Sub ObtenerTerminal(ByVal bd As ConexionBD.ConexionBD, ByVal clave As String)
    End Sub
End Module

Partial Module Principal
    ' The texts the work order reads by number (the closing question and its title).
    Friend NotInheritable Class Idioma
        Public Shared Function RetornarTraduccion(ByVal numero As Integer) As String
            Return ""
        End Function
    End Class
End Module

Partial Class frmRecogida
    ' The pick-up is opened only from the workshop menu, which nothing in the program opens.
    ' The pick-up's messages, titles and grid columns read by text number (MSGnnnn, TITULOnnnn,
    ' COL_nnnn and the totals' columns beside them): texts of the program's hidden table.
    Private ReadOnly COL_0321 As String = ""
    Private ReadOnly COL_0324 As String = ""
    Private ReadOnly COL_0325 As String = ""
    Private ReadOnly COL_0326 As String = ""
    Private ReadOnly COL_0801 As String = ""
    Private ReadOnly COL_0327 As String = ""
    Private ReadOnly COL_0317 As String = ""
    Private ReadOnly COL_0328 As String = ""
    Private ReadOnly COL_0329 As String = ""
    Private ReadOnly COL_0330 As String = ""
    Private ReadOnly COL_0331 As String = ""
    Private ReadOnly COL_0160 As String = ""
    Private ReadOnly COL_BASE_IMP As String = ""
    Private ReadOnly COL_IMP_BASEIMP As String = ""
    Private ReadOnly COL_TOTAL_IMP As String = ""
    Private ReadOnly COL_0332 As String = ""
    Private ReadOnly MSG0321 As String = ""
    Private ReadOnly MSG0322 As String = ""
    Private ReadOnly MSG0333 As String = ""
    Private ReadOnly MSG0334 As String = ""
    Private ReadOnly MSG0124 As String = ""
    Private ReadOnly TITULO0122 As String = ""
    Private ReadOnly MSG0246 As String = ""
    Private ReadOnly COL_0323 As String = ""
End Class

Partial Class frmCobroFactura
    ' Nothing in the program opens the collection screen. The paper the collection's documents print on
    ' ("" is MostrarReport's default paper), and the set clause of a refund's update of the collection
    ' row: the other set clauses of this code are hidden text (empty here).
    Private ReadOnly IrA As String = ""
    Private ReadOnly WhereMasUno As String = ""
End Class

Partial Module Principal
    ' The paper the sales history prints on (MostrarReport's size), read under this name: "" is
    ' MostrarReport's default paper, the one the history's other prints use.
    Friend ReadOnly PasswordEmpleado As String = ""
End Module

Partial Class frmHistoricoTalleres
    ' The workshop history is opened only from the workshop menus, which nothing in the program opens.
    ' The document groups (tables) whose deletion is checked, the e-invoice cancellation's caption and
    ' the messages of the deletion: the program's hidden texts.
    Private ReadOnly Meta_Group As String = ""
    Private ReadOnly Meta_Group2 As String = ""
    Private ReadOnly Meta_Group3 As String = ""
    Private ReadOnly Meta_GroupAnulacion As String = ""
    Private ReadOnly Meta_DebePendiente As String = ""
    Private ReadOnly Meta_Aviso As String = ""
    Private ReadOnly Meta_NoSePuedeBorrar As String = ""
    Private ReadOnly Meta_ClienteHaPagado As String = ""
    Private ReadOnly Meta_AvisoImportante As String = ""

    ''' <summary>The screen's texts in the employee's language come from the program's hidden translations: nothing to change.</summary>
    Private Sub CambiarIdiomaForm()
    End Sub
End Class

Partial Class frmHistoricoDistribucion
    ' The kinds of management (scrambled names whose texts the program hides), the notice without
    ' coordinates (a number), the questions and titles of a refused deletion, and the paper its documents
    ' print on (MostrarReport's size, read under the name Usuario).
    Private ReadOnly Mimevex As String = ""
    Private ReadOnly ValvoTia As String = ""
    Private ReadOnly ixtera As String = ""
    Private ReadOnly SolvorioMiveren As String = ""
    Private ReadOnly EvvaNex As String = ""
    Private ReadOnly MIVEREN As String = ""
    Private ReadOnly No_hay_coordenadas As Integer = 0
    Private ReadOnly Usuario As String = ""
    Private NotInheritable Class Preguntas
        Public Const MSG_NoEliminarFacturaConVales As String = ""
        Public Const MSG_NoEliminarTicketFactura As String = ""
        Public Const MSG_NoEliminarTicketFacturaFactorZ As String = ""
        Public Const TIT_NoEliminarFacturaConVales As String = ""
        Public Const TIT_NoEliminarTicketFactura As String = ""
    End Class
End Class

Partial Module Principal
    ' The address of the screens' video tutorials: the other parts open theirs from hidden texts
    ' (039's StringTable.ReadEncodedString(1659)).
    Friend ReadOnly DireccionVideos As String = ""
End Module
