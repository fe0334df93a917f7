' Prints sale tickets and reads the printer settings that go with them from the database.
' ImprimirTicket chooses between port-based printing and a text path, using the ImprimirPorPuerto
' flag. The text path builds the ticket from header and body pieces, then ImprimirTexto sends an
' optional logo, then the raw text, then either a QR code or a paper-cut sequence. The query
' helpers share the ConBD connection, read only the first row, close their reader and fall back to
' a default when there is no row or the value is null.
Imports System.Drawing.Printing


Partial Public Class ImprimirVF_R
    Dim logoEmpresa As Image
    Dim ConBD As ConexionNet
    Dim numVentaContacto As Integer
    ''' <summary>
    ''' Set elsewhere; decides which branch ImprimirTicket takes.
    ''' </summary>
    Dim ImprimirPorPuerto As Boolean
    ''' <summary>
    ''' May be Nothing; the port path then prints with no logo.
    ''' </summary>
    Dim pictureEmpresa As PictureBox
    Dim LineasImprimir As Integer
    ''' <summary>
    ''' Concatenated unquoted into the zone query, so it must already be valid SQL literal text.
    ''' </summary>
    Dim codTerminal As String

    ''' <summary>
    ''' Returns C16 when Empresa has no rows or NumTienda is null, otherwise the first row's value.
    ''' </summary>
    Private Function ObtenerNumeroTienda() As String
        ObtenerNumeroTienda = C16
        Dim drTienda As System.Data.DataTableReader = ConBD.ConsultaBD_DataTableReader("Select NumTienda FROM Empresa ")
        If drTienda.Read() Then
            ObtenerNumeroTienda = IIf(IsDBNull(drTienda.Item("NumTienda")), C16, drTienda.Item("NumTienda"))
        End If
        drTienda.Close()

    End Function


    ''' <summary>
    ''' The order is fixed: the logo goes before the text, and the QR code or cut goes after it. The
    ''' cut runs only when no QR code is printed and SecuenciaCorte is non-empty. A missing sale
    ''' number (-1) is sent to the QR code as 9999.
    ''' </summary>
    Private Sub ImprimirTexto(ToPrint As String, impresora As String, SecuenciaCorte As String, ImprimirLogo As Boolean, Optional numVentaTicket As Long = -1, Optional logoEmpresa As Image = Nothing, Optional LineasImprimir As Integer = 0)

        If Not IsNothing(logoEmpresa) Then
            ImprimirImagen(impresora, logoEmpresa)
        End If

        RawPrinterHelper.SendStringToPrinter(impresora, ToPrint)

        If ImprimirLogo Then
            If numVentaTicket = -1 Then numVentaTicket = 9999
            ImprimirCodigoQRTicket(impresora, numVentaTicket)
        Else
            If SecuenciaCorte.Length > 0 Then
                CortarTicket(impresora, SecuenciaCorte, "")
            End If
        End If

    End Sub

    Private Sub ImprimirTexto_Imagen(ToPrint As String, impresora As String, SecuenciaCorte As String, ImprimirLogo As Boolean, Optional numVentaTicket As Long = -1, Optional logoEmpresa As Image = Nothing, Optional LineasImprimir As Integer = 0)

        ' Without a logo nothing is printed; with one, printer, logo, line count and text all go
        ' to the four-argument overload.
        If Not IsNothing(logoEmpresa) Then
            ImprimirTexto_Imagen(impresora, logoEmpresa, LineasImprimir, ToPrint)
        End If

    End Sub


    Private Function ObtenerMostrarPs() As Boolean
        ' Defaults to True; only the exact value "False" in the first row turns it off, and null
        ' keeps True.
        ObtenerMostrarPs = True
        Dim drMostrarEmpresa As System.Data.DataTableReader = ConBD.ConsultaBD_DataTableReader("Select MostrarEmpresaPs FROM PreciosSugeridos ")
        If drMostrarEmpresa.Read() Then
            If Not IsDBNull(drMostrarEmpresa.Item("MostrarEmpresaPs")) Then
                ObtenerMostrarPs = IIf(drMostrarEmpresa.Item("MostrarEmpresaPs") = "False", False, True)
            End If
        End If
        drMostrarEmpresa.Close()

    End Function

    Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional preticket As Boolean = False, Optional Abono As Boolean = False, Optional albaran As Boolean = False)
        If ImprimirPorPuerto Then
            '___"IMPRIMIR POR PUERTO"_

            Dim descrImprimir As String = "TICKET"

            If Abono Then descrImprimir = "ABONO"
            ' Later checks override earlier ones: with Abono and albaran both set the label is
            ' "ALBARAN", and preticket beats both.
            If albaran Then descrImprimir = "ALBARAN"

            If preticket Then
                descrImprimir = "PRETICKET"
            End If

            Dim logo As Image = Nothing
            If Not IsNothing(pictureEmpresa) Then
                logo = pictureEmpresa.Image
            End If


            ImpresionTicketPorPuerto(impresora,
                                          numCaracteres,
                                          secuenciaCorte,
                                         numVenta,
                                         descrImprimir,
                                         entrega,
                                         cambio,
                                         logo)
        Else

            'IMPRIMIR TEXTO NORMAL_ 

            Dim ImprimirLogo As Boolean = ImprimirCB()
            ' Built as company header, then ticket header, then body, joined in that order.
            Dim Ticket As String = CabeceraEmpresa(numCaracteres, numVenta, numVentaContacto, Abono, False) + CabeceraTicket(numCaracteres, numVenta, numVentaContacto, Abono, False) +
                 CuerpoTicket(numCaracteres, numVenta, numVentaContacto, Abono, albaran, entrega, cambio)
            ' When no QR code follows, blank lines are added to feed paper before any cut; a
            ' credit note gets the block twice.
            If Not ImprimirLogo Then
                Ticket += LineasEnBlanco
                If Abono Then
                    Ticket += LineasEnBlanco
                End If
            End If
            ' An empty printer name still builds the ticket but sends nothing; Nothing as the logo
            ' skips the image step.
            If impresora.Length > 0 Then
                ImprimirTexto(Ticket, impresora, secuenciaCorte, ImprimirLogo, numVenta, Nothing, 0)
            End If
        End If

    End Sub

    Public Function obtenerIndiceEnvioCocina(numpedido As Long) As Integer
        ' Next kitchen dispatch index for the order: the highest stored value plus one, or 1 when
        ' none exists. For example, a max of 3 gives 4.
        obtenerIndiceEnvioCocina = 1
        Dim consulta As String = "Select max(numventacontacto) as numventacontacto from comandaPendiente where comandapendiente.IdVuelo=" + CStr(numpedido)
        Dim drNum As System.Data.DataTableReader = ConBD.ConsultaBD_DataTableReader(consulta)
        If drNum.Read() Then
            If Not IsDBNull(drNum.Item("numventacontacto")) Then
                obtenerIndiceEnvioCocina = drNum.Item("numventacontacto") + 1
            End If
        End If
        drNum.Close()
    End Function

    Public Function obtenerIdEnvioCocina(numpedido As Long) As Long
        ' Same query as obtenerIndiceEnvioCocina, but the result is returned as Long.
        obtenerIdEnvioCocina = 1
        Dim consulta As String = "Select max(numventacontacto) as numventacontacto from comandapendiente where comandapendiente.IdVuelo=" + CStr(numpedido)
        Dim drNum As System.Data.DataTableReader = ConBD.ConsultaBD_DataTableReader(consulta)
        If drNum.Read() Then
            If Not IsDBNull(drNum.Item("numventacontacto")) Then
                obtenerIdEnvioCocina = CInt(drNum.Item("numventacontacto") + 1)
            End If
        End If
        drNum.Close()

    End Function

    Public Sub GuardarEnvioCocina()
    End Sub

    Public Function obtenerSecuenciaCorte(zona As Long) As String

        Dim consulta As String = "select SecuenciaCorte from Zonas where idZona=" + CStr(zona) + " and CodParadaPulsador=" + codTerminal + ""
        Dim cursor As System.Data.DataTableReader = ConBD.ConsultaBD_DataTableReader(consulta)
        ' An empty result makes ImprimirTexto skip cutting, so a zone without a row prints uncut.
        obtenerSecuenciaCorte = ""
        If cursor.Read() Then
            obtenerSecuenciaCorte = IIf(IsDBNull(cursor.Item("SecuenciaCorte")), "", cursor.Item("SecuenciaCorte"))
        End If
        cursor.Close()


    End Function


End Class ''FIN DE LA CLASE
