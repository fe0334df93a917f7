' Loads the detail lines of a stored credit note, invoice, ticket or rectifying ticket into the
' details grid and looks up customer or insurer names by id. CargarValoresFicha reads the form
' fields _TipoFichaFac, _IdFacEli, _EsTicket and _IdUltimaCitaAgenda, so these must be set before
' it is called. It builds one query from them and the connection's idCliente and tienda, then
' passes each row to CargarDetallesAlRejilla. After all rows are loaded, ColorLineasRectActivado
' runs.
Imports ConexionBD
Imports Utilidades
Imports System.Drawing.Printing
Imports Ventas.ImpresionVentas
Imports Caja
Imports Comprobaciones
Imports EnvioEmail.ServicioCorreo
Imports Agenda
Imports Redimensionar
Imports SMS

Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    Private _ConexionBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Record type code: "A", "F", "T" or "TR"; it picks the details table and which extra columns
    ''' are read.
    ''' </summary>
    Private _TipoFichaFac As String
    Private _IdFacEli As Long
    Private _SerieEli As String
    Private _EsTicket As Boolean
    ''' <summary>
    ''' When above zero, and rectifications are enabled, an "F" load reads this appointment's
    ''' details instead of the invoice's.
    ''' </summary>
    Private _IdUltimaCitaAgenda As Long

#Region "Cargar"

    Private Sub CargarValoresFicha()

        Dim EsTicketRect As Boolean = False

        Dim TabConsultaDetalles As String = ""
        Dim TabConsulta As String = ""
        If _TipoFichaFac = "A" Then
            TabConsultaDetalles = "sgt_detalles_abono"
        ElseIf _TipoFichaFac = "F" Then
            TabConsultaDetalles = "sgt_detalles_factura"
        ElseIf _TipoFichaFac = "T" Then
            TabConsultaDetalles = "sgt_detalles_ticket"
        ElseIf _TipoFichaFac = "TR" Then
            TabConsultaDetalles = "sgt_detalles_ticket"
            EsTicketRect = True
        End If

        Dim Consulta As String = "SELECT * FROM " & TabConsultaDetalles & " WHERE idFac = " & _IdFacEli
        If _TipoFichaFac = "F" Then
            Consulta = "SELECT * FROM sgt_detalles_factura WHERE idFac = " & _IdFacEli
        End If
        ' With rectifications enabled, ticket loads use DISTINCT so identical detail rows appear
        ' only once.
        If Principal.FacturasRectActivado And _EsTicket And _TipoFichaFac = "T" Then
            Consulta = "SELECT DISTINCT * FROM " & TabConsultaDetalles & " WHERE idFac = " & _IdFacEli
        End If

        Dim IdConsulta As String = CStr(_IdFacEli)
        ' The appointment id is used once: for "F" it is cleared after the query is built. For
        ' example, with id 57 the query becomes SELECT * FROM sgt_detalles_cita WHERE idCita = 57,
        ' and the next load reads the invoice again.
        If Principal.FacturasRectActivado Then
            If _TipoFichaFac = "F" Or _TipoFichaFac = "TR" Then
                If _IdUltimaCitaAgenda > 0 Then
                    IdConsulta = CStr(_IdUltimaCitaAgenda)
                    TabConsultaDetalles = "sgt_detalles_cita"
                    If _TipoFichaFac = "F" Then
                        Consulta = "SELECT * FROM " & TabConsultaDetalles & " WHERE idCita = " & IdConsulta
                        _IdUltimaCitaAgenda = 0
                    End If
                End If
            End If
        End If

        'Primero aseguradora
        If _ConexionBD.idCliente > 0 Then
            ' The filter columns are qualified with the chosen table name. The store filter is
            ' added only when an insurer id is also present.
            Consulta = Consulta & " AND " & TabConsultaDetalles & ".idAseguradora = " & _ConexionBD.idCliente
            If _ConexionBD.tienda > 0 Then
                Consulta = Consulta & " AND " & TabConsultaDetalles & ".tienda = " & _ConexionBD.tienda
            End If
        End If

        'Detalles
        Dim Consulta_Lector As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader(Consulta)

        ' Clearing first means a reload replaces the grid rows instead of appending to them.
        gridDetalles.Rows.Clear()
        While Consulta_Lector.Read
            Dim NumPresupuesto As Long = 0
            ' Zero ticks acts as the "no date" value; it is the same value passed for all
            ' non-invoice types.
            Dim FechaPresupuesto As DateTime = New DateTime(0)

            ' Only invoice rows have their budget number and date read; null columns keep 0 and
            ' zero ticks.
            If _TipoFichaFac = "F" Then
                If Not IsDBNull(Consulta_Lector("cod_presupuesto")) Then
                    NumPresupuesto = Consulta_Lector("cod_presupuesto")
                End If
                If Not IsDBNull(Consulta_Lector("fecha")) Then
                    FechaPresupuesto = Consulta_Lector("fecha")
                End If
            End If

            Dim FacRectificativa As Boolean = False
            ' The rectified column is read only for tickets with rectifications enabled; a stored
            ' 1 marks the line as rectified, and any other value or null leaves it False.
            If Principal.FacturasRectActivado And "T" = _TipoFichaFac And _EsTicket Then
                If Not IsDBNull(Consulta_Lector("rectificada")) Then
                    FacRectificativa = IIf(Consulta_Lector("rectificada") = 1, True, False)
                End If
            End If

            ' A null product id is passed as an empty string. The second-to-last argument is True
            ' only when the same ticket-rectification condition holds.
            CargarDetallesAlRejilla(Consulta_Lector("Codigo"),
                                    CType(IIf(IsDBNull(Consulta_Lector("idProducto")), "", Consulta_Lector("idProducto")), String),
                                    Consulta_Lector("descripcion_producto"),
                                    Consulta_Lector("importeBruto"), Consulta_Lector("importe_iva"),
                                    Consulta_Lector("descuento"), Consulta_Lector("tasa_iva"),
                                    Consulta_Lector("importeNeto"),
                                    Consulta_Lector("observaciones"),
                                    Consulta_Lector("Cantidad"),
                                    False,
                                    IIf(_TipoFichaFac = "F", NumPresupuesto, 0),
                                    IIf(_TipoFichaFac = "F", FechaPresupuesto, New DateTime(0)),
                                    "",
                                    IIf(Principal.FacturasRectActivado And _TipoFichaFac = "T" And _EsTicket, True, False),
                                    FacRectificativa)
        End While

        ColorLineasRectActivado()

        cmdGuardar.Visible = False

    End Sub


    ''' <summary>
    ''' Returns nombre_razonsocial from aseguradoras when tratamiento is "A", otherwise from
    ''' clientes. It returns an empty string when no row matches or the name is null, and only the
    ''' first row is read.
    ''' </summary>
    Private Function RecuperarDatosPropietario(ByVal idCliente As Long, ByVal tratamiento As String) As String

        Dim Datos As String = ""

        Dim Consulta As String = "SELECT * FROM clientes WHERE idCliente = " & idCliente

        If tratamiento = "A" Then
            Consulta = "SELECT * FROM aseguradoras WHERE idaseguradora = " & idCliente
        End If

        Dim Lector As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader(Consulta)

        If Lector.Read Then
            Datos = IIf(IsDBNull(Lector("nombre_razonsocial")), "", Lector("nombre_razonsocial"))
        End If

        Return Datos
    End Function

#End Region

End Class
