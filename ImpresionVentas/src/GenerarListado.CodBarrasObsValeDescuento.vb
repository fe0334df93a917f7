Imports System.Data.SqlClient
Imports Utilidades.Conversiones
Imports ConexionBD.ConexionBD
Imports Utilidades.Varios
Imports System.Drawing

Partial Class GenerarListado

#Region "Codigos de barras"

    ''' <summary>
    ''' Prepends one zero per position from the current length up to 13, so shorter codes come out
    ''' 14 characters long. For example, "12345" gets 9 zeros. Codes of 14 or more characters are
    ''' returned unchanged.
    ''' </summary>
    Private Function AñadirCerosAcodBarras(codigo As String) As String
        Dim ret As String = codigo
        For i = (Len(codigo)) To 13 Step 1
            ret = "0" & ret
        Next
        AñadirCerosAcodBarras = ret

    End Function

#End Region

    #Region "Observaciones"

    Private Function ObtenerObsFinalesValeDescuento() As String
        Dim c As String = ""

        Dim SqlCom As String
        SqlCom = "SELECT * FROM configuracion"

        Dim tr As DataTableReader
        tr = _connection.ConsultaBD_DataTableReader(SqlCom)
        ' Only the first configuration row is read. No row or a null value gives an empty string.
        If tr.Read Then
            If IsDBNull(tr("valeDescuento")) = False Then
                c = tr("valeDescuento")
            End If
        End If


        Return c
    End Function

    Private Sub CargarObservacionesValeDescuento()
        Dim listaObs As New List(Of DatosListados)

        ''Obtener las observaciones finales de la configurcion de la empresa
        Dim lineasObcFinales As String = ObtenerObsFinalesValeDescuento()

 
        'si no hay obs. finales, buscar mesas asociada a la factura
        If lineasObcFinales.Length = 0 Then
            Dim mesa As String = ""
            ' Single quotes are doubled so a value containing one stays inside its SQL literal.
            Dim sql = "SELECT mesa from cabfactura where numserie='" & Replace(CStr(numserie), "'", "''") & "' and numfactura='" & Replace(CStr(numfactura), "'", "''") & "' and ano='" & Replace(CStr(ano), "'", "''") & "'"
            Dim tr = _connection.ConsultaBD_DataTableReader(sql)
            If tr.Read Then
                If IsDBNull(tr("mesa")) = False Then
                    mesa = tr("mesa")
                End If
            End If
            tr.Close()

            Dim verMesa As Integer = 0
            If mesa <> "" Then
                verMesa = 1
            End If
            lineasObcFinales = mesa
        End If

        Dim maximoLineasPorTexto As Int32 = 0
        Dim base As Int32 = 0
        Dim contadorLineas As Integer = 0
        Dim cantidadLineas As Integer = 0

        Dim lineaObs As DatosListados
        'si hay observaciones
        If lineasObcFinales.Length > 0 Then
            'si tiene mas de 62 lineas se partira en cadenas de 62 y se insertaran en la lista 'ListadoObservaciones'
            If Strings.Len(lineasObcFinales) > maximoLineasPorTexto Then

                Dim CadenaLinea As String

                ' Set only after the length test against 0, so any non-empty text is split.
                maximoLineasPorTexto = 62   'cada leyenda puede tener hasta 62 caracteristicas.

                'de de cuantos grupos de 62 se compone el texto
                If Strings.Len(lineasObcFinales) Mod maximoLineasPorTexto <> 0 Then
                    contadorLineas = Val(Strings.Len(lineasObcFinales) \ maximoLineasPorTexto + 1)
                Else
                    contadorLineas = Val(Strings.Len(lineasObcFinales) / maximoLineasPorTexto)
                End If

                cantidadLineas = contadorLineas - 1

                ' Pass base starts at character 62 * base + 1. Base 0 covers 1–62 and base 1
                ' covers 63–124. Mid gives an empty string past the end.
                For base = 0 To cantidadLineas

                    ' cargamos una a una las lineas con un maximo de 62 caracteristicas.
                    CadenaLinea = Trim(Strings.Mid(lineasObcFinales, (maximoLineasPorTexto) * base + 1, maximoLineasPorTexto))

                    Dim lineaTexto = New DatosListados
                    lineaTexto.Texto1 = CadenaLinea

                    listaObs.Add(lineaTexto)

                Next

            End If
        End If

        'traduccion "facturado por"
        lineaObs = New DatosListados

        ' Always appended last, even with no note lines, so the list is never empty.
        lineaObs.Texto2 = traducirTexto(_connection, "facturado por")

        listaObs.Add(lineaObs)

        listaObservaciones = listaObs
    End Sub

#End Region

End Class
