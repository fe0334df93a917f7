' Builds the observation lines for a printed listing and stores them in the shared
' listaObservaciones field. Each method reads observation text from the database through cConexion
' and joins it into one string. It then cuts that string into trimmed 255-character pieces and
' adds one DatosListados per piece. The three FacturasObserv readers differ only in how they pick
' rows, and each adds a translated "OBSERVACIONES:" entry in Texto2 after the pieces; the
' ObservacionesTemporal reader uses Texto49 and adds no heading. Each method replaces
' listaObservaciones, so the last one to run decides its contents.
Imports System.Data.SqlClient

Partial Public Class GenerarListadoVF

    ''' <summary>
    ''' Connection used by every query here and passed to traducirTexto; it must be set before any
    ''' of these methods runs.
    ''' </summary>
    Dim cConexion As ConexionNet

    Private Sub generarObservaciones_Factura_Albaran_Abono_Prefactura_Presupuesto_Pedido_Ticket_Recogida()

        Dim lista As New List(Of DatosListados)

        Dim NumeroCaracteres As Integer

        Dim SQL As String

        ' Rows are picked by the abono number being printed. Because of ORDER BY Texto, pieces are
        ' joined in text order, not in the order they were stored.
        SQL = "select *from FacturasObserv  WHERE NumeroAbono = " & Me.NumeroAbonoImprimir

        SQL &= " ORDER BY Texto"

        Dim txt As String = ""

        Dim dtr As DataTableReader

        dtr = cConexion.ConsultaBD_DataTableReader(SQL)

        While dtr.Read
            ' Row texts are joined with no separator, so the boundary between rows disappears and
            ' a row can be split across two pieces.
            txt = txt & dtr.Item("Texto")

        End While

        dtr.Close()

        NumeroCaracteres = 255

        Dim s As Integer = 0

        Dim veces As Integer = 0

        If txt.Length > 0 Then

            If Len(txt) > 0 Then

                ' Ceiling division by 255: for 600 characters, 600 Mod 255 = 90, so veces = 600 \
                ' 255 + 1 = 3; for 510 characters the remainder is 0, so veces = 510 / 255 = 2.
                If Len(txt) Mod NumeroCaracteres <> 0 Then
                    veces = Val(Len(txt) \ NumeroCaracteres + 1)
                Else

                    veces = Val(Len(txt) / NumeroCaracteres)

                End If

                For s = 0 To veces - 1

                    ' Mid is 1-based, so piece s starts at 255*s+1 (1, 256, 511, ...). The last
                    ' piece may be shorter, and Trim can shorten any piece.
                    Dim texto As String = Trim(Mid(txt, NumeroCaracteres * s + 1, NumeroCaracteres))

                    Dim DRL As New DatosListados
                    DRL.Texto1 = texto

                    lista.Add(DRL)

                Next

            End If

        End If

        ' The heading entry is added even when no text was found, in which case the list holds
        ' only it; otherwise it sits after all text pieces.
        Dim DRL2 As New DatosListados
        DRL2.Texto2 = traducirTexto(Me.cConexion, "OBSERVACIONES:")

        lista.Add(DRL2)

        listaObservaciones = lista

    End Sub

    Private Sub GenerarObservaciones_VentaMovil_Factura_Albaran_Abono_Prefactura_Presupuesto_Pedido_Ticket_Recogida()

        Dim lista As New List(Of DatosListados)

        Dim NumeroCaracteres As Integer

        Dim SQL As String

        ' esAbono selects the document kind: 5 for a presupuesto, otherwise 1. The two checks
        ' below replace the whole query, and esRecogida, checked last, wins when esOrdenTrabajo is
        ' also set.
        SQL = "select *from FacturasObserv  WHERE NumeroVenta = " & Me.NumeroVentaImprimir & IIf(Me.esPresupuesto, " and esAbono=5", " and esAbono=1")

        If Me.esOrdenTrabajo Then
            SQL = "select *from FacturasObserv  WHERE NumeroVenta = " & Me.NumeroVentaImprimir & " and esAbono=4"
        End If

        If Me.esRecogida Then
            SQL = "select *from FacturasObserv  WHERE NumeroVenta = " & Me.NumeroVentaImprimir & " and esAbono=8"
        End If

        SQL &= " ORDER BY Texto"

        Dim txt As String = ""

        Dim dtr As DataTableReader

        dtr = cConexion.ConsultaBD_DataTableReader(SQL)

        While dtr.Read
            txt = txt & dtr.Item("Texto")

        End While

        dtr.Close()

        NumeroCaracteres = 255

        Dim s As Integer = 0

        Dim veces As Integer = 0

        If txt.Length > 0 Then

            If Len(txt) > 0 Then

                If Len(txt) Mod NumeroCaracteres <> 0 Then
                    veces = Val(Len(txt) \ NumeroCaracteres + 1)
                Else

                    veces = Val(Len(txt) / NumeroCaracteres)

                End If

                For s = 0 To veces - 1

                    Dim texto As String = Trim(Mid(txt, NumeroCaracteres * s + 1, NumeroCaracteres))

                    Dim DRL As New DatosListados
                    DRL.Texto1 = texto

                    lista.Add(DRL)

                Next

            End If

        End If

        Dim DRL2 As New DatosListados
        DRL2.Texto2 = traducirTexto(Me.cConexion, "OBSERVACIONES:")

        lista.Add(DRL2)

        listaObservaciones = lista

    End Sub

    Private Sub GenerarObservaciones_RecogidaMovil_Factura_Albaran_Abono_Prefactura_Presupuesto_Pedido_Ticket_Recogida()

        Dim lista As New List(Of DatosListados)

        Dim NumeroCaracteres As Integer

        Dim SQL As String

        ' Same as the venta reader, but fixed to esAbono=8 regardless of the document flags.
        SQL = "select *from FacturasObserv  WHERE NumeroVenta = " & Me.NumeroVentaImprimir & " and esAbono=8"

        SQL &= " ORDER BY Texto"

        Dim txt As String = ""

        Dim dtr As DataTableReader

        dtr = cConexion.ConsultaBD_DataTableReader(SQL)

        While dtr.Read
            txt = txt & dtr.Item("Texto")

        End While

        dtr.Close()

        NumeroCaracteres = 255

        Dim s As Integer = 0

        Dim veces As Integer = 0

        If txt.Length > 0 Then

            If Len(txt) > 0 Then

                If Len(txt) Mod NumeroCaracteres <> 0 Then
                    veces = Val(Len(txt) \ NumeroCaracteres + 1)
                Else

                    veces = Val(Len(txt) / NumeroCaracteres)

                End If

                For s = 0 To veces - 1

                    Dim texto As String = Trim(Mid(txt, NumeroCaracteres * s + 1, NumeroCaracteres))

                    Dim DRL As New DatosListados
                    DRL.Texto1 = texto

                    lista.Add(DRL)

                Next

            End If

        End If

        Dim DRL2 As New DatosListados
        DRL2.Texto2 = traducirTexto(Me.cConexion, "OBSERVACIONES:")

        lista.Add(DRL2)

        listaObservaciones = lista

    End Sub

    Private Sub generarObservacionesTemporales_Abono_Factura_Albaran_Presupuesto_Pedido_Prefactura()

        Dim lista As New List(Of DatosListados)

        Dim NumeroCaracteres As Integer

        Dim Observa As String = ""

        Dim SQL As String

        SQL = "select *from ObservacionesTemporal"

        Dim dtr As DataTableReader

        dtr = cConexion.ConsultaBD_DataTableReader(SQL)

        ' Only the first row of ObservacionesTemporal is read, with no filter. An empty table
        ' leaves Observa empty, so the list ends up empty.
        If dtr.Read Then
            Observa = dtr.Item("Observaciones").ToString
        End If

        dtr.Close()

        NumeroCaracteres = 255

        Dim s As Integer = 0

        Dim veces As Integer = 0

        If Observa.Length > 0 Then

            If Len(Observa) > 0 Then

                If Len(Observa) Mod NumeroCaracteres <> 0 Then
                    veces = Val(Len(Observa) \ NumeroCaracteres + 1)
                Else

                    veces = Val(Len(Observa) / NumeroCaracteres)

                End If

                For s = 0 To veces - 1

                    Dim texto As String = Trim(Mid(Observa, NumeroCaracteres * s + 1, NumeroCaracteres))

                    Dim DRL As New DatosListados
                    ' Pieces go to Texto49 rather than Texto1, and no heading entry follows them.
                    DRL.Texto49 = texto

                    lista.Add(DRL)

                Next

            End If

        End If


        listaObservaciones = lista

    End Sub

End Class
