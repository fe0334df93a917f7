' Builds the closing block of a fixed-width text ticket as one string, right-aligning amounts read
' from the database to the printer's character width. TicketTotales starts with CabeceraTotal,
' then adds the discount, advance and total from one stored-procedure row, plus card and cash
' amounts for document type 3. It follows these with two legend lines and further text rows that
' pass through ReemplazarVariables and AjustarTexto. It ends with blank lines whose count comes
' from ObtenerPagosRegistradosEnCaja. Each reader is closed before the next query goes through the
' shared conexion object.
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates
Partial Public Class Imprimir_T
    Dim serie_impresora As Int32
    ''' <summary>
    ''' Returns the largest cajaid in the cajas table, or 0 when that value is null or empty; MAX
    ''' still yields one row on an empty table, so the null check, not Read, covers that case.
    ''' </summary>
    Friend Function ObtenerPagosRegistradosEnCaja() As Integer
        Dim pagos As Integer = 0
        Dim drCajaActiva As DataTableReader = conexion.ConsultaBD_DataTableReader("SELECT MAX(caja.cajaid) as cajaactiva FROM cajas AS caja")
        If drCajaActiva.Read Then
            If Not IsDBNull(drCajaActiva("cajaactiva")) Then
                If drCajaActiva("cajaactiva").ToString.Length > 0 Then
                    pagos = CInt(drCajaActiva("cajaactiva"))
                End If
            End If
        End If
        drCajaActiva.Close()
        Return pagos
    End Function
    ''' <summary>
    ''' Returns the footer with every line ending in vbCrLf; maximo_caracter is the column width
    ''' used for all alignment and decimales is the decimal count given to FormatNumber.
    ''' </summary>
    Private Function TicketTotales(maximo_caracter As Integer, tipo_caracter As Integer, decimales As Integer, total As String, impuestos_foot As String, leyenda_uno As String, leyenda_dos As String) As String
        Dim tickets As String = ""
        Dim rowsunit As DataTableReader
        Dim subtotal_print As Double = 0 ' subtotal
        'INICIO-TOTAL CON TEXTO 
        tickets = CabeceraTotal(maximo_caracter) & vbCrLf ' añadir texto de total y cabecera con moneda 
        Dim caracter_vacio As String = ""
        ' total
        Dim rowstotal As DataTableReader = conexion.ConsultaBD_DataTableReader("EXEC SP_TMUESTRA_FOOT_SUBTOTAL_VENTA_NORMAL_TICKET '" & caracter_vacio & "', " & tipo_caracter)
        Dim linea As String
        Dim pagos As Integer
        ' Only the first row is used; if the procedure returns none, no amounts are printed but
        ' the legends and later lines still are.
        If rowstotal.Read() Then ' obtener subtotales 
            subtotal_print = CDbl(rowstotal("TOTAL")) ' subtotal 
            ' The DBNull test comes first so the > 0 comparison only sees a real value; a zero or
            ' negative discount prints nothing.
            If Not IsDBNull(rowstotal("DESCUENTO")) Then
                If rowstotal("DESCUENTO") > 0 Then
                    Dim porcentaje_descuento As String = FormatNumber(rowstotal("DESCUENTO"), decimales)
                    Dim vacio_descuento As String = ""
                    ' Pads on the left to the full width, e.g. width 32 and "15.00" gives 27
                    ' spaces so the value ends in the last column; a value longer than the width
                    ' is added unpadded and uncut.
                    While vacio_descuento.Length < maximo_caracter - porcentaje_descuento.Length ' rellenar caracteres 
                        vacio_descuento &= " "
                    End While
                    tickets &= vacio_descuento & porcentaje_descuento & vbCrLf
                End If
            End If
            If Not IsDBNull(rowstotal("ANTICIPO")) Then
                If rowstotal("ANTICIPO") > 0 Then
                    Dim total_anticipo As String = FormatNumber(rowstotal("ANTICIPO"), decimales) ' anticipo
                    Dim vacio_anticipo As String = ""
                    While vacio_anticipo.Length < maximo_caracter - total_anticipo.Length ' rellenar caracteres 
                        vacio_anticipo &= " "
                    End While
                    tickets &= vacio_anticipo & total_anticipo & vbCrLf
                End If
            End If
            Dim total_formato As String = FormatNumber(rowstotal("TOTAL"), decimales) ' preparar formato desde la base 
            ' Two passes: this one pads to half the width (/ yields a Double, so width 41 pads to
            ' 21 characters), the next to the full width; e.g. width 40 and "1,234.50" end with 32
            ' leading spaces.
            While total_formato.Length < maximo_caracter / 2 - "".Length ' rellenar caracteres 
                total_formato = " " & total_formato
            End While
            total_formato = "" & total_formato
            While total_formato.Length < maximo_caracter
                total_formato = " " & total_formato
            End While
            tickets &= total_formato & vbCrLf
            'FIN TOTAL CON TEXTO
            If rowstotal("TIPO_DOCUMENTO") = 3 Then
                Dim monto_tarjeta As String = FormatNumber(rowstotal("COBRADO_TARJETA"), decimales)
                While monto_tarjeta.Length < maximo_caracter / 2 - "".Length ' rellenar caracteres 
                    monto_tarjeta = " " & monto_tarjeta
                End While
                monto_tarjeta = "" & monto_tarjeta
                While monto_tarjeta.Length < maximo_caracter
                    monto_tarjeta = " " & monto_tarjeta
                End While
                tickets &= monto_tarjeta & vbCrLf
                '--------------------------------------------------------
                Dim monto_efectivo As String = FormatNumber(rowstotal("COBRADO_EFECTIVO"), decimales)
                While monto_efectivo.Length < maximo_caracter / 2 - "".Length ' rellenar caracteres 
                    monto_efectivo = " " & monto_efectivo
                End While
                monto_efectivo = "" & monto_efectivo
                While monto_efectivo.Length < maximo_caracter
                    monto_efectivo = " " & monto_efectivo
                End While
                tickets &= monto_efectivo & vbCrLf
            End If
        End If
        rowstotal.Close()
        ' fin total 
        tickets &= vbCrLf
        ' Each legend goes through AjustarTexto with the ticket width before being added as its
        ' own line.
        linea = AjustarTexto("" & leyenda_uno, maximo_caracter)
        tickets &= linea & vbCrLf
        linea = AjustarTexto("" & leyenda_dos, maximo_caracter)
        tickets &= linea & vbCrLf
        ' linea is reset before each block so a missing row or null value yields an empty line
        ' instead of repeating the previous text.
        linea = ""
        rowsunit = conexion.ConsultaBD_DataTableReader("")
        If rowsunit.Read Then
            If Not IsDBNull(rowsunit("")) Then
                linea = ReemplazarVariables(CStr(rowsunit("")), tipo_caracter, decimales, False, False, False)
            End If
        End If
        rowsunit.Close()
        linea = AjustarTexto(linea, maximo_caracter)
        tickets &= linea & vbCrLf
        linea = ""
        rowsunit = conexion.ConsultaBD_DataTableReader("")
        If rowsunit.Read Then
            If Not IsDBNull(rowsunit("")) Then
                linea = ReemplazarVariables(CStr(rowsunit("")), tipo_caracter, decimales, False, False, False)
            End If
        End If
        rowsunit.Close()
        linea = AjustarTexto(linea, maximo_caracter)
        tickets &= linea & vbCrLf
        linea = ""
        rowsunit = conexion.ConsultaBD_DataTableReader("")
        If rowsunit.Read Then
            If Not IsDBNull(rowsunit("")) Then
                linea = ReemplazarVariables(CStr(rowsunit("")), tipo_caracter, decimales, False, False, False)
            End If
        End If
        rowsunit.Close()
        linea = AjustarTexto(linea, maximo_caracter)
        tickets &= linea & vbCrLf
        linea = ""
        rowsunit = conexion.ConsultaBD_DataTableReader("")
        If rowsunit.Read Then
            If Not IsDBNull(rowsunit("")) Then
                linea = ReemplazarVariables(CStr(rowsunit("")), tipo_caracter, decimales, False, False, False)
            End If
        End If
        rowsunit.Close()
        linea = AjustarTexto(linea, maximo_caracter)
        tickets &= linea & vbCrLf
        linea = ""
        rowsunit = conexion.ConsultaBD_DataTableReader("")
        If rowsunit.Read Then
            If Not IsDBNull(rowsunit("")) Then
                linea = ReemplazarVariables(CStr(rowsunit("")), tipo_caracter, decimales, False, False, False)
            End If
        End If
        rowsunit.Close()
        linea = AjustarTexto(linea, maximo_caracter)
        tickets &= linea & vbCrLf
        linea = ""
        rowsunit = conexion.ConsultaBD_DataTableReader("")
        ' Unlike the blocks above, every row is read, their texts are joined with no separator and
        ' without AjustarTexto, and one vbCrLf ends the result.
        While rowsunit.Read
            If Not IsDBNull(rowsunit("")) Then
                linea &= ReemplazarVariables(CStr(rowsunit("")), tipo_caracter, decimales, False, False, False)
            End If
        End While
        rowsunit.Close()
        tickets &= linea & vbCrLf
        ' One blank line per unit of the returned value, e.g. 3 adds three vbCrLf; 0 or less adds
        ' none because the loop from 1 does not run.
        pagos = ObtenerPagosRegistradosEnCaja()
        For i As Integer = 1 To pagos
            tickets &= vbCrLf
        Next
        Return tickets
    End Function
End Class
