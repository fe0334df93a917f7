' Builds the observation rows for a printed listing by reading text from the database, cutting it
' into fixed-width pieces and storing the result in listaObservaciones, which each method replaces
' rather than appends to. The abono, venta and instalación variants concatenate the Observacion
' column of every matching row in Linea order, split the text into trimmed 255-character pieces in
' Texto1, and end with a translated marker row in Texto2. The control variant reads a single text
' from ObservacionesControl, splits it the same way into Texto49 and adds no marker. All four
' query through cn, so it must be set before any of them runs.
Partial Public Class GenerarListado

    Private cn As ConexionNet

    Private Sub RecuperarDatosObservacionesAbono()
        Dim lista As New List(Of DatosListados)


        Dim observaciones As String = ""

        ' The abono number selects the rows, and Linea ordering keeps the fragments in their
        ' stored sequence before they are joined.
        Dim Sql As String = "Select * from FACTURAS_ABONOS_Observaciones where NumFactura = " + NumeroAbonoImprimir.ToString
        Sql += " order by Linea"
        Dim TR As DataTableReader = cn.ConsultaBD_DataTableReader(Sql)
        Do While TR.Read

            ' Fragments are joined with no separator, so the stored row boundaries are lost and
            ' the text is re-split purely by length below.
            observaciones = observaciones & TR("Observacion")

        Loop
        TR.Close()
        Dim lenghtLinea As Integer = 255
        Dim numLineas As Integer = 0
        Dim cont As Integer = 0
        If observaciones.Length > 0 Then
            If Len(observaciones) > 0 Then
                ' This is ceiling division. For 600 characters, 600 Mod 255 = 90, so 600 \ 255 + 1
                ' = 3 pieces (1-255, 256-510, 511-600). For 510 characters the division is exact,
                ' giving 2.
                If Len(observaciones) Mod lenghtLinea <> 0 Then
                    numLineas = Len(observaciones) \ lenghtLinea + 1
                Else
                    numLineas = Val(Len(observaciones) / lenghtLinea)
                End If
                For cont = 0 To numLineas - 1
                    ' Mid is 1-based, so piece cont starts at 255*cont+1. The last piece may be
                    ' shorter, and Trim strips spaces left at each cut.
                    Dim str As String = Trim(Mid(observaciones, (lenghtLinea * cont) + 1, lenghtLinea))
                    Dim lineaObservacion As New DatosListados
                    lineaObservacion.Texto1 = str
                    lista.Add(lineaObservacion)
                Next
            End If
        End If

        ' The marker row is added even when there are no observations, so the list always holds at
        ' least this row.
        Dim filaMarcador As New DatosListados
        filaMarcador.Texto2 = TraducirTexto(cn, "Datos Mandatorio -->")
        lista.Add(filaMarcador)

        listaObservaciones = lista
    End Sub

    Private Sub RecuperarDatosObservacionesVenta()
        Dim lista As New List(Of DatosListados)
        Dim observaciones As String = ""
        ' Invoice observations are split by the esPresupuesto flag, which picks quotes ('S') or
        ' regular sales ('N').
        Dim Sql As String = "Select * from FACTURAS_Observaciones where NumFactura = " + NumeroVentaImprimir.ToString & IIf(esPresupuesto, " and esPresupuesto='S' ", " and esPresupuesto='N' ")
        ' Later checks overwrite the query, so esRecogida wins over esOrdenTrabajo, which wins
        ' over the invoice query. These replacement queries carry no esPresupuesto condition.
        If esOrdenTrabajo Then
            Sql = "Select * from OrdenTrabajo_Observaciones where NumFactura = " + NumeroVentaImprimir.ToString
        End If
        ' Collection observations are keyed by NumRecogida rather than NumFactura.
        If esRecogida Then
            Sql = "Select * from Recogidas_Observaciones where NumRecogida = " + NumeroVentaImprimir.ToString
        End If
        ' The ordering is appended after the table is chosen, so every variant is sorted by Linea.
        Sql += " order by Linea"
        Dim TR As DataTableReader = cn.ConsultaBD_DataTableReader(Sql)
        Do While TR.Read

            observaciones = observaciones & TR("Observacion")

        Loop
        TR.Close()
        Dim lenghtLinea As Integer = 255
        Dim numLineas As Integer = 0
        Dim cont As Integer = 0
        If observaciones.Length > 0 Then
            If Len(observaciones) > 0 Then
                If Len(observaciones) Mod lenghtLinea <> 0 Then
                    numLineas = Len(observaciones) \ lenghtLinea + 1
                Else
                    numLineas = Val(Len(observaciones) / lenghtLinea)
                End If
                For cont = 0 To numLineas - 1
                    Dim str As String = Trim(Mid(observaciones, (lenghtLinea * cont) + 1, lenghtLinea))
                    Dim lineaObservacion As New DatosListados
                    lineaObservacion.Texto1 = str
                    lista.Add(lineaObservacion)
                Next
            End If
        End If

        Dim filaMarcador As New DatosListados
        filaMarcador.Texto2 = TraducirTexto(cn, "Datos Mandatorio -->")
        lista.Add(filaMarcador)

        listaObservaciones = lista
    End Sub

    Private Sub RecuperarDatosObservacionesInstalacion()
        Dim lista As New List(Of DatosListados)


        Dim observaciones As String = ""

        ' Installer invoices are looked up by the same NumeroVentaImprimir used for sales.
        Dim Sql As String = "Select * from FacturasInstaladores_Observaciones where NumFactura = " + NumeroVentaImprimir.ToString
        Sql += " order by Linea"
        Dim TR As DataTableReader = cn.ConsultaBD_DataTableReader(Sql)
        Do While TR.Read

            observaciones = observaciones & TR("Observacion")

        Loop
        TR.Close()
        Dim lenghtLinea As Integer = 255
        Dim numLineas As Integer = 0
        Dim cont As Integer = 0
        If observaciones.Length > 0 Then
            If Len(observaciones) > 0 Then
                If Len(observaciones) Mod lenghtLinea <> 0 Then
                    numLineas = Len(observaciones) \ lenghtLinea + 1
                Else
                    numLineas = Val(Len(observaciones) / lenghtLinea)
                End If
                For cont = 0 To numLineas - 1
                    Dim str As String = Trim(Mid(observaciones, (lenghtLinea * cont) + 1, lenghtLinea))
                    Dim lineaObservacion As New DatosListados
                    lineaObservacion.Texto1 = str
                    lista.Add(lineaObservacion)
                Next
            End If
        End If

        Dim filaMarcador As New DatosListados
        filaMarcador.Texto2 = TraducirTexto(cn, "Datos Mandatorio -->")
        lista.Add(filaMarcador)

        listaObservaciones = lista
    End Sub

    Private Sub Recuperardatosobservacioncontrol()
        Dim lista As New List(Of DatosListados)


        Dim observacioncontrol As String = ""
        ' The table is read without a filter and only the first row's ObservacionLiquidacion is
        ' used. With no rows the text stays empty and no pieces are produced.
        Dim TR As DataTableReader = cn.ConsultaBD_DataTableReader("Select * from ObservacionesControl")
        If TR.Read Then
            observacioncontrol = TR("ObservacionLiquidacion").ToString
        End If
        TR.Close()

        Dim lenghtLinea As Integer = 255
        Dim numLineas As Integer = 0
        Dim cont As Integer = 0
        If observacioncontrol.Length > 0 Then
            If Len(observacioncontrol) > 0 Then
                If Len(observacioncontrol) Mod lenghtLinea <> 0 Then
                    numLineas = Len(observacioncontrol) \ lenghtLinea + 1
                Else
                    numLineas = Val(Len(observacioncontrol) / lenghtLinea)
                End If
                For cont = 0 To numLineas - 1
                    Dim str As String = Trim(Mid(observacioncontrol, (lenghtLinea * cont) + 1, lenghtLinea))
                    Dim lineaObservacion As New DatosListados
                    ' Pieces go into Texto49 instead of Texto1, unlike the other three methods.
                    lineaObservacion.Texto49 = str
                    lista.Add(lineaObservacion)
                Next
            End If
        End If
        ' No marker row is added here, so the list is empty when there is no text.
        listaObservaciones = lista
    End Sub

End Class
