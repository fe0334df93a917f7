' Sends a kitchen order ticket for one sale to a printer, but only when there is something to
' print. The public function copies its arguments into the class's P_ fields, which stay shared
' state for imprimirEnvioCocinaGrafico, called later in the same run. Unless the call is a
' reprint, it first checks the sale's line counters in the database. It then either passes
' graphical output to imprimir or starts a PrintDocument job whose page handler is that same
' method, followed by a paper cut. Printing happens as a side effect, and the returned string
' stays empty.
Imports ComunicacionProsegur
Imports System.Text
Imports Newtonsoft.Json
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.Drawing.Printing

Partial Public Class Imprimir_R

    ''' <summary>
    ''' These fields take the parameters of the latest imprimirEnvioCocina call and are overwritten
    ''' on each call, so overlapping calls on one instance share them.
    ''' </summary>
    Dim P_CodZona As Long
    Dim P_NomZona As String
    Dim P_CodMesa As Long
    Dim P_NumMesa As String
    Dim P_NomSalon As String
    Dim P_NomEmpleado As String
    Dim P_EsReimpresion As Boolean
    Dim P_Ticket As String
    Dim P_Numventa As String
    Dim P_NumCaracteres As Integer
    Dim P_numDecimales As Integer
    Dim P_Indice As Integer
    Dim P_CodCliente As Integer
    Dim listar_factura As String
    Private cn As ConexionNet


    ''' <summary>
    ''' Genera el comando para enviar un ticket para imprimir comandera.
    ''' </summary>
    ''' <param name="numCaracteres"></param>
    ''' <param name="numdecimales"></param>
    ''' <param name="impticket"></param>
    ''' <returns></returns>
    Public Function imprimirEnvioCocina(numCaracteres As Integer, numVenta As Long, numdecimales As Integer, impticket As String, codZona As Long, nomZona As String, codMesa As Long, numMesa As String, nomSalon As String, nomEmpleado As String, Optional esReimpresion As Boolean = False, Optional indice As Integer = -1, Optional codCLiente As Integer = -1) As String
        Dim comanda = ""

        P_NumCaracteres = numCaracteres
        P_Numventa = CStr(numVenta)
        P_numDecimales = numdecimales
        P_Ticket = impticket
        P_CodZona = codZona
        P_NomZona = nomZona
        P_CodMesa = codMesa
        P_NumMesa = numMesa
        P_NomSalon = nomSalon
        P_NomEmpleado = nomEmpleado
        P_EsReimpresion = esReimpresion
        P_Indice = indice
        P_CodCliente = codCLiente
        listar_factura = obtenerSecuenciaCorte(2L) ' OBTENER el corte de ticket
        Dim modo = ObtenerModoImpresion(impticket)

        ' An empty printer name skips all work, and the function returns the empty string.
        If P_Ticket.Length > 0 Then
            Dim COMENZAR_IMPRESIÓN = False
            If Not P_EsReimpresion Then
                'Sólo Imprimir Cuando se tengan nuevos Pedidos
                Dim Query = New StringBuilder
                ' This reads the total and already-printed line counts for this sale in this zone,
                ' and the query is built by concatenating the numeric values.
                Query.Append("select numlineas, numlineasimpresas from ventas_rest where codventa = " & P_Numventa & " and coddependienta = " & CStr(P_CodZona))
                Dim dr1 As DataTableReader
                dr1 = cn.ConsultaBD_DataTableReader(Query.ToString)
                While dr1.Read
                    ' For example, numlineas 5 and numlineasimpresas 3 give 2, so printing starts,
                    ' while equal counts give 0 and the row is skipped; the first row with a
                    ' nonzero difference ends the loop.
                    Dim NUMLINEAS As Long = CLng(dr1("numlineas") - dr1("numlineasimpresas"))
                    If NUMLINEAS <> 0 Then
                        COMENZAR_IMPRESIÓN = True
                        Exit While
                    End If
                End While
                dr1.Close()
            Else
                ' A reprint always prints without consulting pending lines.
                COMENZAR_IMPRESIÓN = True
            End If

            If COMENZAR_IMPRESIÓN Then


                ' The mode comes from ObtenerModoImpresion for this printer. Mode 1 sends the text
                ' from imprimirEnvioCocinaGrafico, with ENTER appended, to imprimir, and sends
                ' nothing when that text is empty.
                If modo = 1 Then
                    ' IMPRESION GRAFICA TICKET
                    Dim comandoCocina = imprimirEnvioCocinaGrafico()
                    If comandoCocina.Length > 0 Then
                        comandoCocina &= ENTER
                        imprimir(comandoCocina, P_Ticket, listar_factura, False, -1L, Nothing, 0)
                    End If
                Else

                    ' Any other mode prints through the Windows spooler, unless the printer name
                    ' contains "pdf" in any letter case, in which case nothing is printed.
                    If Not LCase(P_Ticket).Contains("pdf") Then

                        Dim printDoc As New PrintDocument()
                        printDoc.PrinterSettings.PrinterName = P_Ticket ' el nombre de la impresora es la IP.
                        ' StandardPrintController prints without showing a progress dialog.
                        printDoc.PrintController = New StandardPrintController

                        Dim paperSrc As New PaperSource
                        paperSrc.SourceName = APP_MULTI
                        paperSrc.RawKind = 276
                        printDoc.DefaultPageSettings.PaperSource = paperSrc


                        ' Print raises PrintPage, so imprimirEnvioCocinaGrafico draws the page
                        ' here.
                        AddHandler printDoc.PrintPage, AddressOf imprimirEnvioCocinaGrafico
                        printDoc.Print()
                        ' The cut is sent only when obtenerSecuenciaCorte returned a nonempty
                        ' sequence.
                        If listar_factura.Length > 0 Then
                            CortarTicket(P_Ticket, listar_factura, "") ' Corta el ticket BASCULA
                        End If
                    End If
                End If
            End If

        End If
        Return comanda
    End Function


End Class
