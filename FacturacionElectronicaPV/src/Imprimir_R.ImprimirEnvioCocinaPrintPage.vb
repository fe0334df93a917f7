Imports System.Drawing.Printing

Partial Public Class Imprimir_R

    ''' <summary>
    ''' Draws one kitchen-order slip in a single pass and also writes the send to the database. It
    ''' prints a header, the table, time, waiter and order lines, then each product line whose
    ''' quantity has not yet been sent, with notes under it, and finally a customer line and marker
    ''' rows. As it prints, it inserts tb_Envio_Cocina and tb_Envio_Cocina_Detalle rows and updates
    ''' Total_Partidos and cliente_codigo, so every print of this page also changes stored data.
    ''' </summary>
    Private Sub ImprimirEnvioCocina_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim texto As String = ""

        'ENVIO DE COCINA CON SUS RESPECTIVAS CANTIDADES AGREGADAS O RETIRADAS

        Dim del_Sql As String = "SELECT id FROM tb_Ventas_WWWS WHERE ID_WWWS=" & ls_cn_mysql & " AND tiquet=" & Tiquet_Selecionado
        ' Looks up the sale row for the current table id (ls_cn_mysql) and the selected ticket.
        ' Only the first row returned is read. If no row matches, nothing is drawn and the reader
        ' is just closed at the end.
        Dim Tabla_enMesa As DataTableReader = BD.ConsultaBD_DataTableReader(del_Sql)
        If Tabla_enMesa.Read() Then
            ' A null id becomes -1, so the check below skips all drawing for that row instead of
            ' converting DBNull to Long.
            Dim vm_IDEnMESA As Long = IIf(IsDBNull(Tabla_enMesa("id")), -1, Tabla_enMesa("id"))

            If vm_IDEnMESA > 0 Then

                ' Xi_s stays at 0, so every string is drawn at the left edge. Yi_s is the running
                ' vertical cursor, advanced by the line gap before each new line.
                Dim Xi_s As Single = 0
                Dim Yi_s As Single = 0

                Dim vm_FontStyleEnImpresion As String = "CentSchbook BT"
                font_Family = ObtenerFuenteTicket()
                vm_font_address_size = 16
                vm_font_address_size = Convert.ToSingle(vm_font_address_size)
                ' The base size from size_Logo_Empresa is divided by 10. For example, 85 gives
                ' 8.5, and that value sets both the small fonts and the line gap below.
                vm_font_size = Convert.ToSingle(size_Logo_Empresa())
                vm_font_size /= 10
                vm_font_size = Convert.ToSingle(vm_font_size)
                Dim IDC_Font As New Font(font_Family, vm_font_address_size)
                Dim pequeno_Font As New Font(font_Family, vm_font_size)
                Dim grande_Font As New Font(font_Family, vm_font_address_size, FontStyle.Bold)
                Dim pequeno_Font_Bold As New Font(font_Family, vm_font_size, FontStyle.Bold)

                'definicion del cursor del papel para escritura
                Dim drawFormat As New StringFormat
                drawFormat.Alignment = StringAlignment.Center

                'SALTOS DE INTERLINEADO
                Dim salto_interlineado = 10
                ' Picks the line gap from the small font size. For example, 8.5 falls in the (8,
                ' 9] band, so each line advances 14 units. A size of 7 or less gives 10, and
                ' anything above 9 gives 15.
                If vm_font_size <= 7 Then
                    salto_interlineado = 10
                ElseIf vm_font_size > 7 And vm_font_size <= 8 Then
                    salto_interlineado = 12
                ElseIf vm_font_size > 8 And vm_font_size <= 9 Then
                    salto_interlineado = 14
                ElseIf vm_font_size > 9 Then
                    salto_interlineado = 15
                End If


                ' MAX_CARACT_X_LINEA is not local, so this narrows the shared width in place. The
                ' width used below therefore depends on its value when the handler starts: one
                ' character less for Courier New, three less for any other font.
                If font_Family = "Courier New" Then
                    MAX_CARACT_X_LINEA -= 1
                Else
                    MAX_CARACT_X_LINEA -= 3
                End If

                ' At a small-font size of 11 or more, the width is forced to 28 characters,
                ' whatever the reduction above produced.
                If vm_font_size >= 11 Then
                    MAX_CARACT_X_LINEA = 28
                End If
                '****************************************************************************************************************************
                ''Detalle de Productos

                Dim texto_X As String = ""
                Dim Tabla_VentasDetalle As DataTableReader
                Dim vm_Envio_Cocina = 1
                ' A first print takes a new send number from obtenerIdEnvioCocina. A reprint
                ' reuses the stored ls_obtenerIdEnviococina and first draws an extra title line,
                ' which pushes everything below it down by one large line.
                If Not Reimprimir_EnvioCocina Then
                    vm_Envio_Cocina = CInt(obtenerIdEnvioCocina(CLng(ls_cn_mysql)))
                Else


                    texto = "ENVÍO EN COCINA"

                    e.Graphics.DrawString(texto, grande_Font, Brushes.Black, Xi_s, Yi_s)

                    vm_Envio_Cocina = ls_obtenerIdEnviococina
                    Yi_s += vm_font_address_size + salto_interlineado

                End If


                ' The header always shows the send number in use and the attendant value, drawn in
                ' the large bold font at the current cursor.
                texto = "ENVÍO NUMERO: " & vm_Envio_Cocina & ", ORDENADO: " & ls_cn_mysql_Atendido

                e.Graphics.DrawString(texto, grande_Font, Brushes.Black, Xi_s, Yi_s)

                ' The time printed is the moment this page is drawn, not a time stored with the
                ' order.
                Dim Variable As String = Date.Now.ToString("HH:mm:ss")

                Dim Mesa As String = "MESA:"
                texto = MID_STRING(Mesa + ls_cn_mysql)

                Yi_s += vm_font_address_size + salto_interlineado
                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)

                texto = MID_STRING(Variable)

                Yi_s += salto_interlineado
                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)


                texto = "MOZO:" & ls_cn_MO

                Yi_s += salto_interlineado
                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)

                texto = "PEDIDO: " & ls_cn_Referencia & " - " & ls_cn_RV

                Yi_s += salto_interlineado
                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)

                ''Observaciones de Entrega
                Dim Observacion_Entrega As String = ""

                ' The delivery observations take up a line only when the returned text is
                ' non-empty. Otherwise the cursor is not advanced.
                Observacion_Entrega = ObtenerObservacionesEntrega(BD, ls_cn_mysql)

                If Observacion_Entrega.Length > 0 Then


                    texto = MID_STRING(Observacion_Entrega)

                    Yi_s += salto_interlineado
                    e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)

                End If

                'Reserva
                If ls_cn_RV.Contains("Reserva") Then
                    texto = ObtenerFechaPedidosReserva(Param2)
                    If texto.Length > 0 Then
                        texto = texto.Replace("_", "/")

                        Yi_s += salto_interlineado
                        e.Graphics.DrawString(texto, pequeno_Font, Brushes.Black, Xi_s, Yi_s)
                    End If
                End If


                '****************************************************************************************************************************
                Dim Col_C = "*"
                Dim Col_F = "÷"
                Dim Col_Cant_Prod = " "
                If vm_FontStyleEnImpresion = "Consolas" Then
                    Col_C = "Consolas"
                    Col_F = "÷"
                    Col_Cant_Prod = " "
                ElseIf vm_FontStyleEnImpresion = "Microsoft Sans Serif" Then
                    Col_C = "Microsoft Sans Serif"
                    Col_F = "÷"
                    Col_Cant_Prod = " "
                ElseIf vm_FontStyleEnImpresion = "Courier New" Then
                    Col_C = "Courier New"
                    Col_F = "÷"
                    Col_Cant_Prod = " "

                ElseIf vm_FontStyleEnImpresion = "CentSchbook BT" Then
                    Col_C = "CentSchbook BT"
                    Col_F = "tb_Ventas_WWWS"
                    Col_Cant_Prod = " "
                End If


                ''Detalle de Productos
                texto = "-"


                Dim _5_GRD_GO As Boolean = False
                Dim _5_GRD_GD As Boolean = False
                Dim _4_GRD_tipo_CV As String = ""
                Dim _35_tiquet As String = ""
                Dim _42_CV_serie As String = ""
                Dim _44_CV_ID As String = ""
                Dim _52_facturado As Boolean = False
                Dim _1_ACE_activo As Boolean = False
                Dim _2_ACE_codigo As String = ""
                Dim _3_ACE_descripcion As String = ""
                Dim _10_ACE_tipo_caja As String = ""
                Dim _11_ACE_Reinsertable As String = ""
                Dim _36_ACE_Des_Productos As String = ""
                Dim _37_ACE_Observacion As String = ""

                Dim _23_CP_count As Integer = 0
                Dim vm_Pedidos_Oficinas_Embarcaciones_Eventos As Boolean = False
                Dim EntraeliminarB As Boolean = False

                ' Reset on each call so that a true value from an earlier slip cannot carry over
                ' when the row below is missing or does not qualify.
                vm_Verificar_2DO_Print_DatosCliente = False

                ' Rereads the same sale row by its id to get per-sale flags. Below, CP_count sets
                ' how many marker rows are drawn, Pedidos_Oficinas_Embarcaciones_Eventos picks the
                ' totals label, and Imprimir_DatosCliente feeds the client-data flag.
                Dim Entraaa As DataTableReader = BD.ConsultaBD_DataTableReader("SELECT * FROM tb_Ventas_WWWS WHERE id=" & vm_IDEnMESA)
                If Entraaa.Read Then

                    _5_GRD_GO = Entraaa.Item("GRD_GO")
                    _5_GRD_GD = Entraaa.Item("GRD_GD")
                    _4_GRD_tipo_CV = Entraaa.Item("GRD_tipo_CV")
                    _35_tiquet = Entraaa.Item("Tiquet")
                    _42_CV_serie = Entraaa.Item("CV_serie")
                    _44_CV_ID = Entraaa.Item("CV_ID")
                    _52_facturado = Entraaa.Item("facturado")

                    ' The flag is set only when Imprimir_DatosCliente is -1 and the line width is
                    ' at least 32 characters. It is later passed to ImprimirFila_Totales_Tiquete.
                    If Entraaa.Item("Imprimir_DatosCliente") = -1 And MAX_CARACT_X_LINEA >= 32 Then vm_Verificar_2DO_Print_DatosCliente = True

                    _1_ACE_activo = Entraaa.Item("ACE_activo")
                    _2_ACE_codigo = Entraaa.Item("ACE_codigo")
                    _3_ACE_descripcion = Entraaa.Item("ACE_descripcion")
                    _10_ACE_tipo_caja = Entraaa.Item("ACE_tipo_caja")
                    _36_ACE_Des_Productos = Entraaa.Item("ACE_Des_Productos")
                    _11_ACE_Reinsertable = Entraaa.Item("ACE_Reinsertable")
                    _37_ACE_Observacion = Entraaa.Item("ACE_Observacion")
                    _23_CP_count = Entraaa.Item("CP_count")
                    vm_Pedidos_Oficinas_Embarcaciones_Eventos = Entraaa.Item("Pedidos_Oficinas_Embarcaciones_Eventos")
                    EntraeliminarB = Entraaa.Item("Entra_eliminar")

                    ' The separator under the header is drawn only when the sale row was found.
                    texto = Linea_Separacion(MAX_CARACT_X_LINEA)
                    Yi_s += salto_interlineado
                    e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)

                    Entraaa.Close()
                End If
                EntraeliminarB = True

                ' Builds the column list for the send header row. Envio_Num uses the same send
                ' number that the detail inserts below put in their first column, which links
                ' header and detail rows. Hora and Fecha use the short time and date formats of
                ' the current culture.
                Dim camposEnvio As String = ""
                camposEnvio = "Envio_Num='" & vm_Envio_Cocina & "'"
                camposEnvio = camposEnvio & ", ID_WWWS='" & ls_cn_mysql & "'"
                camposEnvio = camposEnvio & ", Mozo='" & ls_cn_MO & "'"
                camposEnvio = camposEnvio & ", Hora='" & Date.Now.ToShortTimeString & "'"
                camposEnvio = camposEnvio & ", Usuario='" & ls_cn_MO & "'"
                camposEnvio = camposEnvio & ", Fecha='" & Date.Now.ToShortDateString & "'"
                camposEnvio = camposEnvio & ", Pedido='" & Param2 & "'"
                camposEnvio = camposEnvio & ", Atendido='" & ls_cn_mysql_Atendido & "'"
                camposEnvio = camposEnvio & ", TiqCliente='" & Tiquet_Selecionado & "'"
                ' The send index is fetched when this row is written, so it reflects the sends
                ' already stored for this table at that moment.
                camposEnvio = camposEnvio & ", Indice_Envio='" & obtenerIndiceEnvioCocina(CLng(ls_cn_mysql)) & "'"

                BD.Insert_BD_Local("tb_Envio_Cocina", camposEnvio, "", False, "")

                Dim vm_Cantidad_M As String = "/"

                ' Product lines are printed only for a table id of 0 or more. Otherwise a single
                ' totals row is drawn instead.
                If ls_cn_mysql > -1 Then

                    Dim Query_ComandasCabecera = ObtenerQuery_VentasDetalles_NN_X_IdWWWS(ls_cn_mysql)
                    Dim sSql As String = "SELECT " & Col_F & ".*, " & Col_F & ".Cantidad_rev, " & Col_F & ".Anulado_itm, " & Col_F & ".pres_cant FROM " & Col_C & " INNER JOIN " & Col_F & " ON " & Col_Cant_Prod & ".ID_WWWS=" & Col_C & ".ID_WWWS AND " & Col_Cant_Prod & ".ID_WWWS=" & ls_cn_mysql & " AND " & Col_F & ".tiquet=" & Tiquet_Selecionado & " AND final=1"
                    Tabla_VentasDetalle = BD.ConsultaBD_DataTableReader(sSql)

                    ' Each row is one product on this table and ticket. Its pending quantity
                    ' decides whether it prints, how it is split, and whether "Anuladas:" follows.
                    While Tabla_VentasDetalle.Read()

                        ' The pending quantity is the ordered amount minus the amount already
                        ' sent. For example, 5 ordered with 3 already sent gives 2. A negative
                        ' result means items were taken back.
                        Dim vm_Cantidad_P As Double = Tabla_VentasDetalle.Item("Cantidad") - Tabla_VentasDetalle.Item("Cantidad_rev")
                        Dim vm_Descri_Pro As String = Tabla_VentasDetalle.Item("descr")
                        ' A null pres_cant counts as 1. The value is then used as the
                        ' pres_intem_id filter in every later query and update for this product.
                        Dim vm_CantNum As Long = IIf(IsDBNull(Tabla_VentasDetalle.Item("pres_cant")), 1, Tabla_VentasDetalle.Item("pres_cant"))
                        ' Only the last row's Cantidad_Mostrar survives the loop, and that value
                        ' chooses the label of the customer line after the loop.
                        vm_Cantidad_M = IIf(IsDBNull(Tabla_VentasDetalle.Item("Cantidad_Mostrar")), "", Tabla_VentasDetalle.Item("Cantidad_Mostrar"))

                        ' When Anulado_itm is above zero, the voided count is put in front of the
                        ' description. For example, 2 and "Pizza" give "Anulado=>2/Pizza".
                        If Not IsDBNull(Tabla_VentasDetalle.Item("Anulado_itm")) Then
                            If Tabla_VentasDetalle.Item("Anulado_itm") > 0 Then
                                vm_Descri_Pro = vm_Descri_Pro.Trim
                                vm_Descri_Pro = "Anulado=>" & Tabla_VentasDetalle.Item("Anulado_itm") & "/" & vm_Descri_Pro
                            End If
                        End If

                        ' A product with nothing pending is neither printed nor recorded, and it
                        ' also gets no "Anuladas:" line.
                        If Not vm_Cantidad_P = 0 Then
                            ' An alcoholic cocktail with more than one pending unit is printed as
                            ' one line per unit, so that each unit can carry its own note. Every
                            ' other product is printed as one line with its full quantity.
                            If esCoctelConAlcohol(Tabla_VentasDetalle.Item("pres_presentacion"), vm_CantNum) And Math.Abs(vm_Cantidad_P) > 1 Then

                                Dim ConsultaDetallexDividido As New List(Of String)

                                ' Collects the per-unit note texts, kept in cliente_codigo, for
                                ' this product's detail rows. They are matched to printed units by
                                ' position.
                                Dim vm_ConsultaCantidadCoctel As String = "SELECT * FROM tb_Ventas_Detalles_WWWS WHERE ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND tiquet=" & Tiquet_Selecionado & " AND pres_intem_id=" & vm_CantNum & ""

                                Dim Tabla_VentasDetalleCocteles As DataTableReader = BD.ConsultaBD_DataTableReader(vm_ConsultaCantidadCoctel)

                                While Tabla_VentasDetalleCocteles.Read()
                                    Dim C_cant_Mostrar As String = IIf(IsDBNull(Tabla_VentasDetalleCocteles.Item("cliente_codigo")), "", Tabla_VentasDetalleCocteles.Item("cliente_codigo"))
                                    Dim C_ID_WWWS As String = IIf(IsDBNull(Tabla_VentasDetalleCocteles.Item("ID_WWWS")), "", Tabla_VentasDetalleCocteles.Item("ID_WWWS"))
                                    Dim C_pres_intem_id As Integer = IIf(IsDBNull(Tabla_VentasDetalleCocteles.Item("num_item")), 1, Tabla_VentasDetalleCocteles.Item("pres_intem_id"))
                                    ConsultaDetallexDividido.Add(C_cant_Mostrar)
                                End While

                                Tabla_VentasDetalleCocteles.Close()

                                ' One detail row records the full signed pending quantity, even
                                ' though the lines below print one unit at a time. Single quotes
                                ' in the description and attendant are doubled so they fit inside
                                ' the quoted SQL literals.
                                BD.GrabacionBD("INSERT INTO tb_Envio_Cocina_Detalle VALUES (" & vm_Envio_Cocina & ", '" & vm_Descri_Pro.Replace("'", "''") & "', '" & CStr(ls_cn_mysql_Atendido).Replace("'", "''") & "', '" & vm_Cantidad_P & "', '" & ls_cn_mysql & "', '" & Tabla_VentasDetalle.Item("pres_presentacion") & "', '" & Tiquet_Selecionado & "', '" & vm_CantNum & "');")


                                ' Runs once per unit of the absolute quantity. A quantity of -3
                                ' gives three passes with a sign of -1, and each passes ±1 as the
                                ' line quantity.
                                For v As Integer = 0 To Math.Abs(vm_Cantidad_P) - 1
                                    Dim Simbolo_Dn = 1
                                    If vm_Cantidad_P < 0 Then
                                        Simbolo_Dn = -1
                                    End If
                                    BD.Update_BD_Local("tb_Ventas_WWWS", "Total_Partidos='" & Simbolo_Dn & "'", "", False, "ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND pres_intem_id=" & vm_CantNum, False, "", "", "", -1)


                                    ' The product line for one unit shows a quantity of +1 or -1.
                                    texto = lineaProductoPresentaCtoCo(EntraeliminarB, MAX_CARACT_X_LINEA, Simbolo_Dn, vm_Descri_Pro)

                                    Yi_s += salto_interlineado

                                    e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)

                                    ' SaltoLinea is a shared flag. When it is set, one extra gap
                                    ' is added and the flag is cleared, so it affects only the
                                    ' line just drawn.
                                    If SaltoLinea Then
                                        Yi_s += salto_interlineado
                                        SaltoLinea = False
                                    End If

                                    Dim coctel_det As String = ""

                                    ' Units beyond the number of note rows get no note. For
                                    ' example, 3 units with 2 note rows leave the third unit
                                    ' without a note.
                                    If v < ConsultaDetallexDividido.Count Then
                                        coctel_det = ConsultaDetallexDividido(v)
                                    End If

                                    ' Notes are printed only for units being added, never for
                                    ' units taken back.
                                    If coctel_det.Length > 0 And Simbolo_Dn > 0 Then
                                        If coctel_det.Contains("/") Then


                                            ' A note with slashes becomes several lines, and empty
                                            ' pieces are skipped. For example, "sin hielo/doble"
                                            ' prints "_sin hielo_" and then "_doble_".
                                            Dim Descripcion_Lineas = coctel_det.Split(New Char() {"/"c})
                                            For Each det As String In Descripcion_Lineas

                                                If det.Length > 0 Then

                                                    texto_X = "_" & det & "_"

                                                    If texto_X.Length > 0 Then

                                                        Dim vm_anch As Integer = MAX_CARACT_X_LINEA

                                                        ' Long text is cut into chunks of the line width.
                                                        ' With a length of 70 and a width of 32, the chunks
                                                        ' start at 1, 33 and 65 and are 32, 32 and 6
                                                        ' characters long.
                                                        If texto_X.Length > vm_anch Then
                                                            For t = 1 To texto_X.Length Step vm_anch
                                                                texto = Mid(texto_X, t, vm_anch)
                                                                Yi_s += salto_interlineado
                                                                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                            Next
                                                        Else
                                                            texto = texto_X
                                                            Yi_s += salto_interlineado
                                                            e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                        End If

                                                        ' After the note is printed, the send number is
                                                        ' written into cliente_codigo of the matching rows
                                                        ' with faturado=0. This replaces the note text that
                                                        ' was read from that column.
                                                        BD.Update_BD_Local("tb_Ventas_Detalles_WWWS", "cliente_codigo='" & vm_Envio_Cocina & "'", "", False, "ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND tiquet=" & Tiquet_Selecionado & " AND faturado=0" & " AND pres_intem_id=" & vm_CantNum, False, "", "", "", -1)

                                                    End If
                                                End If
                                            Next


                                        Else

                                            texto_X = "_" & coctel_det & "_"

                                            If texto_X.Length > 0 Then

                                                Dim vm_anch As Integer = MAX_CARACT_X_LINEA

                                                If texto_X.Length > vm_anch Then
                                                    For t = 1 To texto_X.Length Step vm_anch
                                                        texto = Mid(texto_X, t, vm_anch)
                                                        Yi_s += salto_interlineado
                                                        e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                    Next
                                                Else
                                                    texto = texto_X
                                                    Yi_s += salto_interlineado
                                                    e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                End If

                                                BD.Update_BD_Local("tb_Ventas_Detalles_WWWS", "cliente_codigo='" & vm_Envio_Cocina & "'", "", False, "ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND tiquet=" & Tiquet_Selecionado & " AND faturado=0" & " AND pres_intem_id=" & vm_CantNum, False, "", "", "", -1)

                                            End If

                                        End If

                                    End If
                                Next
                            Else
                                ' For a non-split product, the full signed pending quantity goes
                                ' into Total_Partidos once, and one detail row is inserted before
                                ' the line is drawn.
                                BD.Update_BD_Local("tb_Ventas_WWWS", "Total_Partidos='" & vm_Cantidad_P & "'", "", False, "ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND pres_intem_id=" & vm_CantNum, False, "", "", "", -1)
                                BD.GrabacionBD("INSERT INTO tb_Envio_Cocina_Detalle VALUES (" & vm_Envio_Cocina & ", '" & vm_Descri_Pro.Replace("'", "''") & "', '" & CStr(ls_cn_mysql_Atendido).Replace("'", "''") & "', '" & vm_Cantidad_P & "', '" & ls_cn_mysql & "', '" & Tabla_VentasDetalle.Item("pres_presentacion") & "', '" & Tiquet_Selecionado & "', '" & vm_CantNum & "');")


                                texto = lineaProductoPresentaCtoCo(EntraeliminarB, MAX_CARACT_X_LINEA, vm_Cantidad_P, vm_Descri_Pro)

                                Yi_s += salto_interlineado

                                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)

                                If SaltoLinea Then
                                    Yi_s += salto_interlineado
                                    SaltoLinea = False
                                End If
                                ' Notes under a non-split product are printed only when units are
                                ' being added. Each matching detail row's cliente_codigo is
                                ' printed, split on slashes and wrapped, in the same way as for
                                ' cocktail units.
                                If vm_Cantidad_P > 0 Then
                                    Dim Q_Sql As String = "SELECT * FROM tb_Ventas_Detalles_WWWS WHERE ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND tiquet=" & Tiquet_Selecionado & " AND pres_intem_id=" & vm_CantNum & ""

                                    Dim Tabla_VentasDet = BD.ConsultaBD_DataTableReader(Q_Sql)

                                    While Tabla_VentasDet.Read()
                                        Dim C_cant_Mostrar As String = IIf(IsDBNull(Tabla_VentasDet.Item("cliente_codigo")), "", Tabla_VentasDet.Item("cliente_codigo"))
                                        Dim C_ID_WWWS As String = IIf(IsDBNull(Tabla_VentasDet.Item("ID_WWWS")), "", Tabla_VentasDet.Item("ID_WWWS"))
                                        Dim C_ID_item As Integer = IIf(IsDBNull(Tabla_VentasDet.Item("num_item")), 1, Tabla_VentasDet.Item("pres_intem_id"))
                                        If C_cant_Mostrar.Contains("/") Then

                                            Dim Descripcion_Lineas = C_cant_Mostrar.Split(New Char() {"/"c})
                                            For Each det As String In Descripcion_Lineas

                                                If det.Length > 0 Then

                                                    texto_X = "_" & det & "_"

                                                    If texto_X.Length > 0 Then

                                                        Dim vm_anch As Integer = MAX_CARACT_X_LINEA

                                                        ' Long text is wrapped with the same fixed-width
                                                        ' chunking as the cocktail notes.
                                                        If texto_X.Length > vm_anch Then
                                                            For t = 1 To texto_X.Length Step vm_anch
                                                                texto = Mid(texto_X, t, vm_anch)
                                                                Yi_s += salto_interlineado
                                                                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                            Next
                                                        Else
                                                            texto = texto_X
                                                            Yi_s += salto_interlineado
                                                            e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                        End If
                                                        ' Once a note piece is printed, the send number is
                                                        ' stored in cliente_codigo of the matching unbilled
                                                        ' rows.
                                                        BD.Update_BD_Local("tb_Ventas_Detalles_WWWS", "cliente_codigo='" & vm_Envio_Cocina & "'", "", False, "ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND tiquet=" & Tiquet_Selecionado & " AND faturado=0" & " AND pres_intem_id=" & vm_CantNum, False, "", "", "", -1)

                                                    End If
                                                End If
                                            Next


                                        Else

                                            texto_X = "_" & C_cant_Mostrar & "_"

                                            If texto_X.Length > 0 Then

                                                Dim vm_anch As Integer = MAX_CARACT_X_LINEA

                                                If texto_X.Length > vm_anch Then
                                                    For t = 1 To texto_X.Length Step vm_anch
                                                        texto = Mid(texto_X, t, vm_anch)
                                                        Yi_s += salto_interlineado
                                                        e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                    Next
                                                Else
                                                    texto = texto_X
                                                    Yi_s += salto_interlineado
                                                    e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                                                End If
                                                ' The same update runs for a note without slashes.
                                                BD.Update_BD_Local("tb_Ventas_Detalles_WWWS", "cliente_codigo='" & vm_Envio_Cocina & "'", "", False, "ID_WWWS=" & ls_cn_mysql & " AND pres_presentacion='" & Tabla_VentasDetalle.Item("pres_presentacion") & "' AND tiquet=" & Tiquet_Selecionado & " AND faturado=0" & " AND pres_intem_id=" & vm_CantNum, False, "", "", "", -1)

                                            End If

                                        End If

                                    End While
                                    Tabla_VentasDet.Close()

                                End If
                            End If


                        End If

                        ' A negative pending quantity adds an "Anuladas:" line below that
                        ' product's lines.
                        If vm_Cantidad_P < 0 Then
                            texto = "Anuladas:"
                            Yi_s += salto_interlineado
                            e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                        End If

                    End While

                    Tabla_VentasDetalle.Close()

                Else

                    Dim vm_ExtraProductos As String = "Productos"
                    If vm_Pedidos_Oficinas_Embarcaciones_Eventos Then vm_ExtraProductos = "Pedidos Oficinas/Embarcaciones/Eventos"
                    ' This fallback draws one totals row with the "Productos" label, or the
                    ' offices/boats/events label when that flag was set on the sale row. An
                    ' underscore is added at the end.
                    texto = ImprimirFila_Totales_Tiquete(EntraeliminarB, MAX_CARACT_X_LINEA, "Incluye", vm_ExtraProductos, "Total", "$", vm_Verificar_2DO_Print_DatosCliente) & "_"
                    Yi_s += salto_interlineado

                    e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)
                End If

                Dim NombreCliente As String = ""
                ' A customer line appears only when a customer code above 0 is selected. The last
                ' Cantidad_Mostrar value read picks the label: "1" to "4" replace the shared
                ' ls_cn_RV with a fixed name, and any other value keeps ls_cn_RV and prefixes the
                ' reference with "REF: ".
                If CodClienteSeleccionado > 0 Then
                    NombreCliente = ObtenerNombreClienteXCodigo(BD, CodClienteSeleccionado)
                    If vm_Cantidad_M = "1" Then
                        ls_cn_RV = "DELIVERY"
                        texto = MID_STRING(ls_cn_RV & "/" & IIf(ls_cn_Referencia.Length > 0, ls_cn_Referencia & "", "") & "/" & NombreCliente)
                    ElseIf vm_Cantidad_M = "2" Then
                        ls_cn_RV = "RECOJO"
                        texto = MID_STRING(ls_cn_RV & "/" & IIf(ls_cn_Referencia.Length > 0, ls_cn_Referencia & "", "") & "/" & NombreCliente)
                    ElseIf vm_Cantidad_M = "3" Then
                        ls_cn_RV = "PARA LLEVAR"
                        texto = MID_STRING(ls_cn_RV & "/" & IIf(ls_cn_Referencia.Length > 0, ls_cn_Referencia & "", "") & "/" & NombreCliente)
                    ElseIf vm_Cantidad_M = "4" Then
                        ls_cn_RV = "RESERVA"
                        texto = MID_STRING(ls_cn_RV & "/" & IIf(ls_cn_Referencia.Length > 0, ls_cn_Referencia & "", "") & "/" & NombreCliente)
                    Else
                        texto = MID_STRING(ls_cn_RV & "/" & IIf(ls_cn_Referencia.Length > 0, "REF: " & ls_cn_Referencia, "") & "/" & NombreCliente)
                    End If
                    Yi_s += salto_interlineado
                    e.Graphics.DrawString(texto, pequeno_Font, Brushes.Black, Xi_s, Yi_s)
                End If

                texto = Linea_Separacion(MAX_CARACT_X_LINEA)

                Yi_s += salto_interlineado
                e.Graphics.DrawString(texto, pequeno_Font_Bold, Brushes.Black, Xi_s, Yi_s)



                ''Observaciones
                Dim vm_ObservacionParaImprimir As Integer = _23_CP_count

                ' Draws CP_count marker rows: "-" for each row and "*" on the last one. For
                ' example, 3 gives "-", "-", "*". A count of 0 draws nothing.
                For i As Integer = 1 To vm_ObservacionParaImprimir

                    Yi_s += salto_interlineado
                    If i = vm_ObservacionParaImprimir Then
                        texto = "*"
                    Else
                        texto = "-"
                    End If
                    e.Graphics.DrawString(texto, pequeno_Font, Brushes.Yellow, Xi_s, Yi_s)
                Next

                ' A non-empty s_Detalle adds five more marker rows: four "-" rows followed by "*".
                If s_Detalle.Length > 0 Then
                    For i As Integer = 1 To 5

                        Yi_s += salto_interlineado
                        If i = 5 Then
                            texto = "*"
                        Else
                            texto = "-"
                        End If
                        e.Graphics.DrawString(texto, pequeno_Font, Brushes.Yellow, Xi_s, Yi_s)
                    Next
                End If

                Xi_s = 0
                ' The fonts are disposed only on the path that created them. The reader opened at
                ' the start is closed at the end on every path.
                IDC_Font.Dispose()
                pequeno_Font.Dispose()
                grande_Font.Dispose()
                pequeno_Font_Bold.Dispose()
            End If

        End If
        Tabla_enMesa.Close()

    End Sub



End Class
