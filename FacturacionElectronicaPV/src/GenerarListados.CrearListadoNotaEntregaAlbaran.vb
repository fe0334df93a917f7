' Builds the data rows for a printed delivery note or albaran of the sale held in
' NumeroVentaImprimir, as part of the GenerarListado class. A first query returns the sale lines,
' which become DatosListados rows and feed running totals. A second query returns the document
' header, whose totals, date, customer or shipping data and the company's own data are then copied
' onto every row. A third query, chosen by whether the sale is a delivery note, fills a secondary
' list. Both lists are published through listaResultado and listaSubInforme, and TieneIRPF may be
' raised, for the report code to read.
Imports FacturacionElectronicaPV.Conversor
Imports System.IO
Imports ThoughtWorks.QRCode.Codec
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Http
Imports Newtonsoft.Json


Partial Public Class GenerarListado






#Region "LISTADOS NUEVOS"


    ''' <summary>
    ''' Reads NumeroVentaImprimir, LetraSerie and the company fields, so these must be set before
    ''' the call; every SQL text is built from fragments returned by RecuperarDatos or
    ''' DatosIniciales with the sale number appended.
    ''' </summary>
    Public Sub CrearListadoNotaEntregaAlbaran()
        Dim RazonSocial As String = NombreEmpresa
        Dim ExisteIva10 As Boolean = False
        Dim ExisteIva5 As Boolean = False
        Dim listadoPrin As New List(Of DatosListados)
        Dim letraFacturaElegida As String = ""
        Dim ultimaBaseImp As Double = 0
        Dim totalBase As Double = 0
        Dim totalTotal As Double = 0
        Dim totalImp As Double = 0
        Dim fechaRectifica As Date = DateTime.Now
        Dim SerieAmostrar As String = ""
        Dim LocalNuevo As String = ""
        ' Read once here and later copied onto every row.
        Dim DatoTextoFiscal As String = RecuperarDatos("7", 100)


        Dim usarEnvio As Boolean = False

        ' Decides below whether the header's shipping columns or its ordinary customer columns are
        ' shown when no separate delivery contact is found.
        usarEnvio = UsarDatosEnvio()
        Dim TituloPrin As String = RecuperarDatos("7", 36)

        ' The default title is replaced only when the upper-cased series letter equals the
        ' configured value.
        If UCase(LetraSerie) = RecuperarDatos("7", 37) Then
            TituloPrin = RecuperarDatos("7", 52)
        End If

        ' Decides the document kind, which changes line amounts, header totals, the printed label
        ' and which query fills the secondary list.
        esNotaEntrega = ComprobarNotaEntrega(RecuperarDatos("7", 40), NumeroVentaImprimir)


        ' Each row of this reader becomes one report row, in the order the query returns them.
        Dim sql1 As String = RecuperarDatos("7", 1) & NumeroVentaImprimir
        Dim documentos As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sql1)
        While documentos.Read

            Dim dato As New DatosListados
            dato.Numerico1 = NumeroVentaImprimir
            dato.Texto18 = documentos(6)
            dato.Texto19 = documentos(53)
            ' Column 53 is tested as text, so the match depends on a comma decimal separator; once
            ' a flag is set, later rows are not tested again.
            If Not ExisteIva10 Then
                If documentos(53).ToString.Contains("0,10") Then
                    ExisteIva10 = True
                End If
            End If

            If Not ExisteIva5 Then
                If CStr(documentos(53)).ToString.Contains("0,05") Then
                    ExisteIva5 = True
                End If
            End If
            dato.Numerico2 = documentos(3)
            dato.Numerico3 = documentos(56)
            dato.Numerico4 = documentos(57)
            dato.Numerico5 = documentos(49)
            dato.Numerico6 = documentos(50)

            ' For an albaran column 26 is added to the line amount; for example 100 in column 50
            ' and 5 in column 26 give 105, while a delivery note shows 100.
            If Not esNotaEntrega Then
                dato.Numerico6 = documentos(50) + documentos(26)
            End If

            ' Totals always use column 50 alone, without column 26: with 100 in column 50 and 10
            ' in column 57, base grows by 100, total by 110 and tax by 10.
            totalBase = totalBase + documentos(50)
            totalTotal = totalTotal + (documentos(50) + documentos(57))
            totalImp = totalImp + documentos(57)
            listadoPrin.Add(dato)
        End While
        documentos.Close()
        ' Default image path, replaced by the company logo only when that file exists under the
        ' logo folder.
        Dim RutaRelativa As String = Application.StartupPath & RecuperarDatos("32", 26)

        If Not IsDBNull(LogoEmpresa) OrElse LogoEmpresa.Length > 0 Then
            If File.Exists(Application.StartupPath & RecuperarDatos("32", 24) & LogoEmpresa) Then
                RutaRelativa = Application.StartupPath & RecuperarDatos("32", 24) & LogoEmpresa
            End If
        End If

        Dim cadenaCodigoBarraPedido As String = ""


        sql1 = RecuperarDatos("7", 38) & cadenaCodigoBarraPedido & RecuperarDatos("7", 39) & NumeroVentaImprimir
        documentos = conexionBD.ConsultaBD_DataTableReader(sql1)


        ' If the header query returns no row, the line rows keep only the values set in the first
        ' loop, with no totals, date or company data.
        If documentos.Read Then

            If Not IsDBNull(documentos(62)) Then
                If documentos(62) <> 0 Then
                    letraFacturaElegida = RecuperarDatos("7", 41)
                    ultimaBaseImp = documentos(62)

                End If
            End If

            ' Checked after column 62, so when both columns are non-zero column 61 decides the
            ' letter and the amount.
            If Not IsDBNull(documentos(61)) Then
                If documentos(61) <> 0 Then
                    letraFacturaElegida = RecuperarDatos("7", 42)
                    ultimaBaseImp = documentos(61)
                End If
            End If

            ' For a delivery note the header's column 57 is taken back out: with totals 110 and
            ' 100 and 10 in that column, total becomes 100 and base becomes 90, rounded to
            ' NumeroDecimales with halves away from zero.
            If esNotaEntrega Then
                totalTotal = totalTotal - documentos(57)
                totalBase = Math.Round(totalBase - documentos(57), NumeroDecimales, MidpointRounding.AwayFromZero)
            End If

            ' Header values are the same for every row; the report shows them from whichever row
            ' it reads.
            For Each dato As DatosListados In listadoPrin
                dato.Texto31 = IIf(esNotaEntrega, "NOTA DE ENTREGA", "ALBARAN")
                dato.Numerico30 = NumeroDecimales
                dato.Numerico7 = totalTotal
                dato.Numerico8 = totalImp
                dato.Numerico9 = totalBase
                dato.Numerico10 = documentos(57)
                dato.Numerico11 = documentos(58)
                dato.Texto21 = letraFacturaElegida
                dato.Numerico20 = ultimaBaseImp
                dato.Fecha1 = documentos(51)
                dato.Texto20 = CodMoneda

                Dim contacto As String = ""
                Dim telefono As String = ""
                Dim email As String = ""
                Dim observaciones As String = ""
                Dim departamento As String = ""
                Dim clientePrin As String = ""
                Dim serie As String = ""
                Dim obraa As String = ""
                Dim tenemosDatos As Boolean = False
                ' This contact query runs once per line row, inside the loop, and fills the fields
                ' only when it returns a row.
                If UsarConexionEntrega Then


                    sql1 = RecuperarDatos("7", 85) & CStr(NumeroVentaImprimir) & RecuperarDatos("7", 86)
                    Dim datosConex As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sql1)

                    If datosConex.Read Then

                        contacto = IIf(IsDBNull(datosConex(23)), "", datosConex(23))
                        telefono = IIf(IsDBNull(datosConex(34)), "", datosConex(34))
                        clientePrin = IIf(IsDBNull(datosConex(6)), "", datosConex(6))
                        serie = IIf(IsDBNull(datosConex(65)), "", datosConex(65))
                        email = IIf(IsDBNull(datosConex(35)), "", datosConex(35))
                        observaciones = IIf(IsDBNull(datosConex(47)), "", datosConex(47))
                        departamento = IIf(IsDBNull(datosConex(48)), "", datosConex(48))
                        obraa = IIf(IsDBNull(datosConex(66)), "", datosConex(66))
                        tenemosDatos = True

                    End If
                    datosConex.Close()


                End If


                ' Separate delivery contact data, when found, replace all customer and shipping
                ' fields taken from the header.
                If tenemosDatos Then

                    dato.Texto8 = contacto
                    dato.Texto9 = clientePrin
                    dato.Texto10 = telefono
                    dato.Texto11 = email
                    dato.Texto12 = departamento
                    dato.Texto13 = observaciones
                    dato.Texto14 = serie
                    dato.Texto15 = obraa
                Else

                    dato.Texto8 = IIf(IsDBNull(documentos(50)), "", documentos(50))
                    dato.Texto9 = IIf(IsDBNull(documentos(56)), "", documentos(56))
                    dato.Texto11 = IIf(IsDBNull(documentos(54)), "", documentos(54))

                    ' Shipping columns are used when configured; a non-empty name in column 97 or
                    ' email in column 99 then overrides the customer name and email set just
                    ' above.
                    If usarEnvio Then
                        dato.Texto10 = IIf(IsDBNull(documentos(36)), "", documentos(36))
                        dato.Texto12 = IIf(IsDBNull(documentos(37)), "", documentos(37))
                        dato.Texto13 = IIf(IsDBNull(documentos(38)), "", documentos(38))
                        dato.Texto14 = IIf(IsDBNull(documentos(39)), "", documentos(39))
                        dato.Texto15 = IIf(IsDBNull(documentos(40)), "", documentos(40))
                        dato.Texto40 = IIf(IsDBNull(documentos(92)), "", documentos(92))
                        dato.Texto41 = IIf(IsDBNull(documentos(93)), "", documentos(93))
                        dato.Texto42 = IIf(IsDBNull(documentos(95)), "", documentos(95))


                        Dim Razon As String = IIf(IsDBNull(documentos(97)), "", documentos(97))
                        Dim email1 As String = IIf(IsDBNull(documentos(99)), "", documentos(99))
                        If Razon.Length > 0 Then dato.Texto8 = Razon
                        If email1.Length > 0 Then dato.Texto11 = email1
                    Else
                        dato.Texto10 = IIf(IsDBNull(documentos(59)), "", documentos(59))
                        dato.Texto12 = IIf(IsDBNull(documentos(60)), "", documentos(60))
                        dato.Texto13 = IIf(IsDBNull(documentos(65)), "", documentos(65))
                        dato.Texto14 = IIf(IsDBNull(documentos(63)), "", documentos(63))
                        dato.Texto15 = IIf(IsDBNull(documentos(64)), "", documentos(64))
                        dato.Texto40 = IIf(IsDBNull(documentos(102)), "", documentos(102))
                        dato.Texto41 = IIf(IsDBNull(documentos(103)), "", documentos(103))
                        dato.Texto42 = IIf(IsDBNull(documentos(104)), "", documentos(104))

                    End If


                End If
                dato.Texto16 = DatoTextoFiscal
                dato.Texto26 = DatoTextoFiscal

                ' Each company field falls back to a value from DatosIniciales when the loaded
                ' company value is empty.
                dato.Texto1 = IIf(RazonSocial.Length = 0, DatosIniciales(60), RazonSocial)
                dato.Texto2 = IIf(cifEurope.Length = 0, DatosIniciales(61), cifEurope)
                dato.Texto7 = IIf(EmailEmpresa.Length = 0, DatosIniciales(84), EmailEmpresa)
                dato.Texto3 = IIf(DireccionEmpresa.Length = 0, DatosIniciales(63), DireccionEmpresa)
                dato.Texto6 = IIf(cPostalEmpresa.Length = 0, DatosIniciales(64), cPostalEmpresa)
                dato.Texto4 = IIf(MugaEmpresa.Length = 0, "", MugaEmpresa)
                dato.Texto5 = IIf(TelefonoEmpresa.Length = 0, DatosIniciales(65), TelefonoEmpresa)
                dato.Texto34 = FaxEmpesa
                dato.Texto35 = RutaRelativa
                dato.Texto36 = TituloPrin
                ' Year of the header date from column 51, or an empty string when the year is not
                ' to be shown.
                dato.Texto17 = IIf(UsarAnyoDocumento, Year(documentos(51)), "")
                dato.Texto22 = rectificaSerie
                dato.Texto28 = SimboloMoneda
                dato.Texto25 = IIf(LetraSerie.Length = 0, "", LetraSerie)
                dato.Texto26 = IIf(letraVenta.Length = 0, "", letraVenta)
                dato.Texto27 = IIf(LetraController.Length = 0, "", LetraController)
                dato.Numerico29 = FlagEuskera
                dato.Numerico28 = ContadorDeCopia
                If Not IsDBNull(documentos(70)) Then
                    If documentos(70) = -1 Then
                        SerieAmostrar = DatosIniciales(66)
                    End If
                End If
                LocalNuevo = "Conforme " & IIf(IsDBNull(documentos(71)), "", documentos(71))
                LocalNuevo = LocalNuevo & IIf(IsDBNull(documentos(74)), "", "  " & documentos(74))
                LocalNuevo = LocalNuevo & IIf(IsDBNull(documentos(75)), "", "  " & documentos(75))
                LocalNuevo = LocalNuevo & "  -- CIF --"
                LocalNuevo = LocalNuevo & IIf(IsDBNull(documentos(72)), documentos(51), documentos(72))

            Next


        End If


        'Crear sublistado

        Dim listadoSec As New List(Of DatosListados)

        ' Delivery notes and albaranes read their secondary rows through different query
        ' fragments, both ending with the same suffix from DatosIniciales(79).
        If Not esNotaEntrega Then
            sql1 = DatosIniciales(77) & CStr(NumeroVentaImprimir)
        Else
            sql1 = DatosIniciales(78) & CStr(NumeroVentaImprimir)
        End If
        sql1 = sql1 & DatosIniciales(79)
        documentos = conexionBD.ConsultaBD_DataTableReader(sql1)
        ' Each row keeps four numbers plus the fax text and decimal count needed by the
        ' sub-report.
        While documentos.Read()

            Dim dato As New DatosListados
            dato.Numerico1 = documentos(70)
            dato.Numerico2 = documentos(44)
            dato.Numerico3 = documentos(71)
            dato.Numerico4 = documentos(72)
            dato.Texto34 = FaxEmpesa
            dato.Numerico30 = NumeroDecimales
            listadoSec.Add(dato)
        End While
        ' Called after both lists are built and before they are published.
        EstablecerComplemento()


        Dim totalMayor As Boolean = False
        ' With no sale line this starts at 0.
        Dim mayor As Double = If(listadoPrin.Count > 0, listadoPrin(0).Numerico11, 0)
        Dim complementoEnNombreDireccionDestinatario As Boolean = False

        ' Label texts are translated through the database and written onto every main row, after
        ' all data fields are set.
        For Each dato As DatosListados In listadoPrin
            dato.Texto48 = traducirTexto(conexionBD, "PZ")
            dato.Texto51 = traducirTexto(conexionBD, "BULTOS")
            dato.Texto29 = traducirTexto(conexionBD, "ALBARAN")
            dato.Texto31 = traducirTexto(conexionBD, "A RETRIBUIR")
            dato.Texto52 = traducirTexto(conexionBD, "FECHA")
            dato.Texto53 = traducirTexto(conexionBD, "HORA")
            dato.Texto45 = traducirTexto(conexionBD, "OBSERVACIONES")
            dato.Texto44 = traducirTexto(conexionBD, "RECIBI CONFORME")
            dato.Texto47 = traducirTexto(conexionBD, "NOMBRE")
            dato.Texto46 = traducirTexto(conexionBD, "Firma Destinatario")
            dato.Texto37 = traducirTexto(conexionBD, "FLETE")
            dato.Texto38 = traducirTexto(conexionBD, "PEDIDO")
            dato.Texto39 = traducirTexto(conexionBD, "Transportista")
            dato.Texto40 = traducirTexto(conexionBD, "D. Destino:")
            dato.Texto43 = traducirTexto(conexionBD, "Fecha de Recogida:")
            dato.Texto41 = traducirTexto(conexionBD, "Horario de Reparto:")
            dato.Texto42 = traducirTexto(conexionBD, "Mercancia v/c:")
            dato.Texto50 = traducirTexto(conexionBD, "CONDICIONES GENERALES")


        Next

        ' Publishes the lists to the shared fields the report code reads.
        listaResultado = listadoPrin


        listaSubInforme = listadoSec

        ' TieneIRPF is only ever set to True here, never reset, so a value left from an earlier
        ' run stays when this sale's amount is zero.
        If Not ultimaBaseImp = 0 Then
            TieneIRPF = True
        End If





    End Sub



#End Region

End Class
