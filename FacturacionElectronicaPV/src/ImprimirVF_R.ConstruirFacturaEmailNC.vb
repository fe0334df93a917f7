Partial Public Class ImprimirVF_R
    Dim Id_Empresa As Long
    Dim ID_ESTACION As Long
    Dim Host_Name As String
    Dim NOM_ESTACION As String
    Dim ID_FACTURA As String
    Dim VERSION_PRINT As Integer
    Dim db As ConexionNet

    ''' <summary>
    ''' Builds the credit-note receipt as one text block with a header, lines for each detail and
    ''' lot, and a closing footer, reading each part through db.
    ''' </summary>
    Private Function ConstruirFacturaEmail_NC() As String
        Dim FormatoFactura As String = ""
        Dim Descripcion As String = ""
        Dim Query As String = ""
        Dim drFacturas As DataTableReader

        'ENCABEZADO
        Query = "" & ID_FACTURA & "" & Id_Empresa
        drFacturas = db.ConsultaBD_DataTableReader(Query)

        ' Only the first header row is used. If the query returns none, the header is skipped, but
        ' the details and footer are still added.
        If drFacturas.Read Then
            FormatoFactura &= "<center>" & vbCrLf
            FormatoFactura &= "" & Id_Empresa & "" & Host_Name & vbCrLf

            Dim FECHA_ACTUAL As String = Date.Now.ToString("")
            Dim DATE_TEXTO As String = "Fecha Trans.: "
            FormatoFactura &= CentrarEncabezado(ID_FACTURA) & "" & CentrarEncabezado(DATE_TEXTO & FECHA_ACTUAL) & vbCrLf

            FormatoFactura &= "FACTURA: " & drFacturas("ID_FACTURA") & vbCrLf
            FormatoFactura &= "NOTA CREDITO: " & drFacturas("Id_NotaCredito") & " -  ESTACION: " & NOM_ESTACION & vbCrLf
            FormatoFactura &= ConstruirFinPrint(VERSION_PRINT) & vbCrLf
        End If
        drFacturas.Close()

        'DETALLES
        Query = "" & ID_FACTURA & "" & Id_Empresa & "" & Host_Name & ""
        drFacturas = db.ConsultaBD_DataTableReader(Query)

        While drFacturas.Read
            FormatoFactura &= CentrarCodigoYNombreArticulo(False, VERSION_PRINT, drFacturas("Codigo_Producto"), drFacturas("Detalle_Producto")) & vbCrLf

            ' A null quantity counts as 1 and is passed on to the lot query.
            Dim Cantidad As Long = IIf(IsDBNull(drFacturas("Cantidad")), 1, drFacturas("Cantidad"))

            Dim Cadena As String
            Dim cadass As DataTableReader
            Cadena = "" & drFacturas("") & "" & ID_FACTURA & "" & ID_ESTACION & "" & Id_Empresa & "" & Cantidad & ""
            ' A nested reader is opened for each detail row while the outer reader stays open.
            cadass = db.ConsultaBD_DataTableReader(Cadena)

            ' Each lot row adds its own "Unidades" line.
            While cadass.Read
                Dim loteCantidad As String = IIf(IsDBNull(cadass("Lote_Cantidad")), "", cadass("Lote_Cantidad"))
                Dim NombreLote As String = IIf(IsDBNull(cadass("Id_Lote")), "", cadass("Id_Lote"))
                Descripcion = "  Unidades: " + loteCantidad
                If Descripcion.Length > 0 Then
                    ' VERSION_PRINT is the line width. Longer text is split into chunks of that
                    ' width. For example, with a width of 32 and a 40-character text, j takes 1
                    ' and 33, giving lines of 32 and 8 characters.
                    If Descripcion.Length > VERSION_PRINT Then
                        For j As Integer = 1 To Descripcion.Length Step VERSION_PRINT
                            FormatoFactura &= Mid(Descripcion, j, VERSION_PRINT) & vbCrLf
                        Next j
                    Else
                        FormatoFactura &= Descripcion & vbCrLf
                    End If
                End If
            End While
            ' Closed for each detail row before the outer reader moves on.
            cadass.Close()
        End While
        drFacturas.Close()

        ' The footer is always added, even when there are no rows.
        FormatoFactura &= ConstruirFinPrint(VERSION_PRINT) & vbCrLf

        Return FormatoFactura
    End Function

End Class
