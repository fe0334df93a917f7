' Sends a sale's kitchen order ticket for one zone to a printer, but only when there is something
' new to send or when a reprint is requested. The call arguments are first copied into class-level
' fields so that they outlive the call. A cut sequence and a printing mode are then read for the
' target printer. Mode 1 builds a text script and sends it raw, and any other mode prints through
' a PrintDocument and then issues a separate cut command.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_R
    Dim codZonaEnvioCocina As Long
    Dim nomZonaEnvioCocina As String
    Dim codMesaEnvioCocina As Long
    Dim numMesaEnvioCocina As String
    Dim salonEnviococina As String
    Dim empleadoEnvioCocina As String
    Dim numCaracteresEnvioCocina As Integer
    Dim codClienteEnvioCocina As Integer
    Dim numVentaEnvioCocina As String
    Dim esReimpresionEnvioCocina As Boolean
    Dim impTicketEnvioCocina As String
    Dim numdecimalesEnvioCocina As Integer
    Dim indiceEnvioCocina As Integer
    Dim SecuenciaCorte As String
    ''' <summary>
    ''' Used to query the sale's lines. It is not assigned here, so it must already be set before
    ''' imprimirEnvioCocina runs.
    ''' </summary>
    Dim conexionglobal As ConexionNet

    ''' <summary>
    ''' The Optional parameters default to -1 or False, and those values are stored in the fields
    ''' unchanged. The function always returns an empty string, because res is never reassigned.
    ''' </summary>
    Public Function imprimirEnvioCocina(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal numdecimales As Integer, ByVal impticket As String, _
                                                      ByVal codZona As Long, ByVal nomZona As String, ByVal codMesa As Long, ByVal numMesa As String, ByVal nomSalon As String, _
                                                      ByVal nomEmpleado As String, Optional ByVal esReimpresion As Boolean = False, Optional ByVal indice As Integer = -1, _
                                                      Optional ByVal codCLiente As Integer = -1) As String
        Dim res As String = ""
        numCaracteresEnvioCocina = numCaracteres
        numVentaEnvioCocina = CStr(numVenta)
        numdecimalesEnvioCocina = numdecimales
        impTicketEnvioCocina = impticket
        codZonaEnvioCocina = codZona
        nomZonaEnvioCocina = nomZona
        codMesaEnvioCocina = codMesa
        numMesaEnvioCocina = numMesa
        salonEnviococina = nomSalon
        empleadoEnvioCocina = nomEmpleado
        esReimpresionEnvioCocina = esReimpresion
        indiceEnvioCocina = indice
        codClienteEnvioCocina = codCLiente
        SecuenciaCorte = obtenerSecuenciaCorte(2)
        Dim ModoImpresionComanda As Integer = ObtenerModoImpresion(impticket)
        ' An empty printer name skips all printing, including the pending-lines query.
        If impTicketEnvioCocina.Length > 0 Then
            Dim hayLineasNuevas As Boolean = False
            If Not esReimpresionEnvioCocina Then ' Ver si hay otras líneas de venta posterior a la última hora de envío de cocina y que no se hayan envíado todavía. Si no hay líneas nuevas no se vuelve a lanzar el envío de cocina...
                Dim sqlHayNuevas As String = "select * from lineaventa   where numventa = " & numVentaEnvioCocina & " and codZona = " & CStr(codZonaEnvioCocina)

                Dim drComprNuevas As DataTableReader = conexionglobal.ConsultaBD_DataTableReader(sqlHayNuevas)

                While drComprNuevas.Read
                    ' The pending quantity is ordered minus already sent. For example, cantidad 3
                    ' and cantidadEnvioProducc 2 give 1, which counts as new. Any nonzero result,
                    ' including a negative one, triggers the send, and the loop stops at the first
                    ' such line.
                    Dim cantidadNoEnviada As Long = CLng(drComprNuevas("cantidad") - drComprNuevas("cantidadEnvioProducc"))
                    If cantidadNoEnviada <> 0 Then
                        hayLineasNuevas = True
                        Exit While
                    End If
                End While
                drComprNuevas.Close()
            Else
                ' A reprint bypasses the pending check so the ticket always prints again.
                hayLineasNuevas = True
            End If
            If hayLineasNuevas Then
                If ModoImpresionComanda = 1 Then
                    Dim ScriptImpresion As String = CadenaImpresionEnvioCocina()
                    If ScriptImpresion.Length > 0 Then
                        ' Two trailing line breaks are appended after the script, before it goes
                        ' to the printer with the cut sequence.
                        ScriptImpresion = ScriptImpresion & vbCrLf & vbCrLf
                        ScriptImprimir(ScriptImpresion, impTicketEnvioCocina, SecuenciaCorte, False, -1, Nothing, 0)
                    End If
                Else
                    If LCase(impTicketEnvioCocina).Contains("pdf") Then ' Emulador
                    Else
                        Dim imprFact As New System.Drawing.Printing.PrintDocument
                        imprFact.PrinterSettings.PrinterName = impTicketEnvioCocina
                        ' StandardPrintController prints without showing the progress dialog.
                        imprFact.PrintController = New System.Drawing.Printing.StandardPrintController()
                        Dim manualPaperSource As New System.Drawing.Printing.PaperSource()
                        manualPaperSource.SourceName = "Cassette"
                        manualPaperSource.RawKind = 276

                        imprFact.DefaultPageSettings.PaperSource = manualPaperSource

                        ' The PrintPage handler produces the page content while Print() runs.
                        AddHandler imprFact.PrintPage, AddressOf ImprimirEnvioCocinaImp

                        imprFact.Print()
                        ' The cut is sent only after Print() returns, and only if a cut sequence
                        ' was found.
                        If (SecuenciaCorte.Length > 0) Then
                            CortarTicket(impTicketEnvioCocina, SecuenciaCorte, "")
                        End If

                    End If
                End If
            End If
        End If
        Return res
    End Function

End Class
