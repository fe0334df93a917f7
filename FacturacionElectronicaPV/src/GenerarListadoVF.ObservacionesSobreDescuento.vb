' Builds the row lists a report reads, one list per call. Observations for a sale or a return
' become 255-character text rows, and a header row is added after them. Name and address fields
' from the Empleados table become one row, along with a logo path. The promotion fields become one
' discount row. Each method leaves its result in listaObservaciones or listaResultado, and
' conexionLocal must already hold a connection before any query runs.
Option Explicit On

Partial Public Class GenerarListadoVF

    Dim conexionLocal As ConexionNet
    Dim empresalogo As String

    Friend tipoPromocionGlobal As String
    Friend fechaInicioGlobal As Date
    Friend descuentoPromocionGlobal As Integer

    Private Sub recogerObservacionesVenta()
        Dim lista As List(Of DatosListados) = New List(Of DatosListados)
        Dim observa As String = ""
        Dim Sql As String = "select * from [VentaCabecera] where NumeroVenta = " & CStr(NumeroVentaImprimir) & ""
        Sql += ""
        Dim rs As DataTableReader = conexionLocal.ConsultaBD_DataTableReader(Sql)
        ' Joins MOBSERVA_CABE from every row that matches, in the order the reader returns them.
        While rs.Read
            observa = observa & rs("MOBSERVA_CABE")
        End While
        rs.Close()

        ' Splits the text into rows of at most 255 characters, rounding the count up. With 600
        ' characters, 600 Mod 255 is 90, so 600 \ 255 + 1 gives 3 rows: characters 1–255, 256–510
        ' and 511–600. With 510 characters the remainder is 0, so there are exactly 2 rows.
        Dim TamanioEtiqueta As Integer = 255
        Dim i As Integer = 0
        Dim NumEtiqueta As Integer = 0

        If observa.Length > 0 Then
            If Len(observa) > 0 Then
                If Len(observa) Mod TamanioEtiqueta <> 0 Then
                    NumEtiqueta = Len(observa) \ TamanioEtiqueta + 1
                Else
                    NumEtiqueta = Val(Len(observa) / TamanioEtiqueta)
                End If

                For i = 0 To NumEtiqueta - 1
                    ' Mid is 1-based, hence the +1. Trim drops spaces at each cut, so a row can be
                    ' shorter than 255.
                    Dim S1 As String = Trim(Mid(observa, TamanioEtiqueta * i + 1, TamanioEtiqueta))
                    Dim dl As DatosListados = New DatosListados
                    dl.Texto1 = S1
                    lista.Add(dl)
                Next
            End If
        End If

        ' The translated header row is always appended last. Even with no observations the list
        ' still holds this one row.
        Dim dlFinal As DatosListados = New DatosListados
        dlFinal.Texto2 = traducirTexto(conexionLocal, "OBSERVACIONES:")
        lista.Add(dlFinal)
        listaObservaciones = lista
    End Sub

    ''' <summary>
    ''' Works the same as recogerObservacionesVenta but reads the return header table.
    ''' </summary>
    Private Sub recogerObservacionesDevolucion()
        Dim lista As List(Of DatosListados) = New List(Of DatosListados)
        Dim observa As String = ""
        Dim Sql As String = "select * from [VentaCabeceraDevol] where NumeroVenta = " & CStr(NumeroVentaImprimir) & ""
        Sql += ""
        Dim rs As DataTableReader = conexionLocal.ConsultaBD_DataTableReader(Sql)
        While rs.Read
            observa = observa & rs("MOBSERVA_CABE")
        End While
        rs.Close()

        Dim TamanioEtiqueta As Integer = 255
        Dim i As Integer = 0
        Dim NumEtiqueta As Integer = 0

        If observa.Length > 0 Then
            If Len(observa) > 0 Then
                If Len(observa) Mod TamanioEtiqueta <> 0 Then
                    NumEtiqueta = Len(observa) \ TamanioEtiqueta + 1
                Else
                    NumEtiqueta = Val(Len(observa) / TamanioEtiqueta)
                End If

                For i = 0 To NumEtiqueta - 1
                    Dim S1 As String = Trim(Mid(observa, TamanioEtiqueta * i + 1, TamanioEtiqueta))
                    Dim dl As DatosListados = New DatosListados
                    dl.Texto1 = S1
                    lista.Add(dl)
                Next
            End If
        End If

        Dim dlFinal As DatosListados = New DatosListados
        dlFinal.Texto2 = traducirTexto(conexionLocal, "OBSERVACIONES:")
        lista.Add(dlFinal)
        listaObservaciones = lista
    End Sub

    Public Sub CrearListadoSobre()
        Dim lista As List(Of DatosListados) = New List(Of DatosListados)
        ' The default logo is kept unless empresalogo is set and names a file that exists under
        ' the logos folder.
        Dim nombreImagenLogo As String = Application.StartupPath & "\logos\LogoZendaRex.jpg"

        If Not String.IsNullOrEmpty(empresalogo) Then
            If (System.IO.File.Exists(Application.StartupPath & "\logos\" & empresalogo)) Then
                nombreImagenLogo = Application.StartupPath & "\logos\" & empresalogo
            End If
        End If

        Dim sql As String = "select * from [Empleados] where Codigo_Empleado = " & CStr(codCliente)
        Dim rs As DataTableReader = conexionLocal.ConsultaBD_DataTableReader(sql)
        ' Only the first matching record is used. If none matches, listaResultado ends up as an
        ' empty list.
        If rs.Read = True Then
            Dim dl As DatosListados = New DatosListados

            ' IIf evaluates both branches. DBNull values become empty strings so every text field
            ' holds a string.
            dl.Texto8 = IIf(IsDBNull(rs("NOMBRE_EMP")), "", rs("NOMBRE_EMP"))
            dl.Texto9 = IIf(IsDBNull(rs("R_SOCIAL_EMP")), "", rs("R_SOCIAL_EMP"))
            dl.Texto10 = IIf(IsDBNull(rs("DIRECC_EMP")), "", rs("DIRECC_EMP"))
            dl.Texto11 = IIf(IsDBNull(rs("CPOSTAL_EMP")), "", rs("CPOSTAL_EMP"))
            dl.Texto12 = IIf(IsDBNull(rs("POBLACION_EMP")), "", rs("POBLACION_EMP"))
            dl.Texto13 = IIf(IsDBNull(rs("PROVINCIA_EMP")), "", rs("PROVINCIA_EMP"))
            dl.Texto14 = IIf(IsDBNull(rs("PAIS_EMP")), "", rs("PAIS_EMP"))
            dl.Texto15 = IIf(IsDBNull(rs("TLF_EMP")), "", rs("TLF_EMP"))
            dl.Texto35 = nombreImagenLogo

            lista.Add(dl)
        End If
        rs.Close()

        listaResultado = lista
    End Sub

    Private Function recuperarTipoTarjeta(codigoTipoTarjeta As String, numeroVenta As Long) As Boolean
        Dim resultado As Boolean = True
        ' Doubling single quotes keeps a quote inside the card code from ending the SQL string
        ' literal.
        Dim Sql As String = "select * from [VentaCabecera] where TTARJETA_CABE = '" & Replace(codigoTipoTarjeta, "'", "''") & "' and NumeroVenta = " & CStr(numeroVenta)
        Dim rs As DataTableReader = conexionLocal.ConsultaBD_DataTableReader(Sql)
        ' With no matching sale and card type, the function returns True. Otherwise it returns the
        ' stored IVADETALLADO value.
        If rs.Read Then
            resultado = rs("IVADETALLADO")
        End If
        rs.Close()
        Return resultado
    End Function

    Public Sub CrearListadoDescuento()
        Dim lista As List(Of DatosListados) = New List(Of DatosListados)
        Dim dl As DatosListados = New DatosListados
        ' Copies the three promotion fields into a single row, so they must be set before this
        ' call.
        dl.Fecha1 = fechaInicioGlobal
        dl.Texto10 = tipoPromocionGlobal
        dl.Numerico1 = descuentoPromocionGlobal
        lista.Add(dl)
        listaResultado = lista
    End Sub

End Class
