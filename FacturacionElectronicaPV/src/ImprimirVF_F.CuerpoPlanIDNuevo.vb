' Builds a fixed-width text block for one plan, for a printed receipt. It reads a header row for
' the plan ID and prints its text fields, then may read a second row whose values replace the
' default date, duration, amount and order values before the folio and detail lines are printed.
' Each line is laid out by Centrar_Texto with left alignment and ends with CR-LF. The block closes
' with a dotted rule from Centrar_Texto_Punteado, and both queries go through the shared
' cConexion.
Imports System.Data.SqlClient
Imports System.Web.HttpUtility

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Returns the assembled text. c_Ancho is the line width in characters, and cTituloPrecio is
    ''' spliced into the second query.
    ''' </summary>
    Private Function CuerpoPlanIDNuevo(c_Ancho As Integer, IntPlanID As Long, intproductos As Integer, cTituloPrecio As String) As String

        Dim Salida As String = ""

        ' The plan ID is appended to the stored query text. If no row comes back, the result is
        ' only a line break and the closing dotted rule.
        Dim cF As System.Data.DataTableReader = cConexion.ConsultaBD_DataTableReader(My.Resources.SQL_FYD.PlanAgama_ConsultaporPlanID & CStr(IntPlanID))

        If cF.Read Then

            ' This flag is passed to Centrar_Texto only for the header lines. Folio and detail
            ' lines pass False.
            Dim isJalmera As Boolean = CBool(cF("JALMERA"))

            Salida &= vbCrLf
            ' A database null in any of these columns prints as an empty line, so the header
            ' always keeps the same number of lines.
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("desPlanID")) = True, "", cF("desPlanID")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("nombre")) = True, "", cF("nombre")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("ApMaterno")) = True, "", cF("ApMaterno")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("ApPaterno")) = True, "", cF("ApPaterno")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("RUN")) = True, "", cF("RUN")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("NroSerie")) = True, "", cF("NroSerie")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("TipoCuenta")) = True, "", cF("TipoCuenta")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("")) = True, "", cF("")), c_Ancho, isJalmera, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto_Punteado(c_Ancho) & vbCrLf

            ' These defaults are printed as they are when the plan ID is not positive, when the
            ' info query returns no row, or when the check at the detail block is not positive.
            Dim Fecha As String = Format(Now, "dd/MM/yyyy")
            Dim Duracion As String = "1 mes(es)"
            Dim FechaInicio As String = "01/12/2016"
            Dim FechaFin As String = "31/12/2016"
            Dim FechaProxPago As String = "Desde 01/01/2017"
            Dim MontoLetras As String = "Seis mil quinientos pesos"
            Dim NroPedido As String = "0"
            Dim MostrarDetalle As Boolean = False

            If IntPlanID > 0 Then

                ' The query is the resource text followed by cTituloPrecio nine times, each joined
                ' with an empty string, and then the plan ID.
                Dim cSQL As String = My.Resources.SQL_FYD.PlanAgama_Info & cTituloPrecio & "" & cTituloPrecio & "" & cTituloPrecio & "" & cTituloPrecio & "" & cTituloPrecio & "" & cTituloPrecio & "" & cTituloPrecio & "" & cTituloPrecio & "" & cTituloPrecio & "" & CStr(IntPlanID)
                Dim c As System.Data.DataTableReader = cConexion.ConsultaBD_DataTableReader(cSQL)

                If c.Read Then
                    Fecha = Format(IIf(IsDBNull(c("fecha_compra")) = True, "", c("fecha_compra")), "dd/MM/yyyy")
                    ' A duration of zero or less prints as "indefinido".
                    Duracion = IIf(c("Duracion") > 0, c("Duracion"), "indefinido")
                    ' Only a positive value here enables the detail block and replaces the date,
                    ' amount and order defaults.
                    If c("") > 0 Then
                        MostrarDetalle = True
                        FechaInicio = IIf(IsDBNull(c("FechaInicio")) = True, "", c("FechaInicio"))
                        FechaFin = IIf(IsDBNull(c("FechaFin")) = True, "", c("FechaFin"))
                        FechaProxPago = IIf(IsDBNull(c("FechaProxPago")) = True, "", c("FechaProxPago"))
                        MontoLetras = IIf(IsDBNull(c("")) = True, "", c(""))
                        NroPedido = IIf(IsDBNull(c("")) = True, "", c(""))
                    End If
                End If
            End If

            Dim cTexto As String = "Folio: "
            Dim cValor As String = ""
            ' Justificar_Texto is given the width, the left text ("Folio: " plus the ID) and the
            ' date.
            Salida &= Centrar_Texto(Justificar_Texto(c_Ancho, cTexto & IntPlanID, cValor & Fecha), c_Ancho, False, HorizontalAlignment.Left) & vbCrLf
            Salida &= Centrar_Texto(IIf(IsDBNull(cF("desProducto")) = True, "", cF("desProducto")) & Duracion, c_Ancho, False, HorizontalAlignment.Left) & vbCrLf

            If MostrarDetalle Then
                Dim cInicio As String = IIf(IsDBNull(cF("")) = True, "", cF("")) & FechaInicio
                ' Long lines are cut rather than wrapped. For example, with c_Ancho 40, a
                ' 46-character line keeps its first 40 characters.
                If cInicio.Length > c_Ancho Then cInicio = cInicio.Substring(0, c_Ancho)
                Salida &= Centrar_Texto(cInicio, c_Ancho, False, HorizontalAlignment.Left) & vbCrLf

                Dim cPeriodo As String = IIf(IsDBNull(cF("")) = True, "", cF("")) & FechaFin & "" & IIf(IsDBNull(cF("")) = True, "", cF("")) & FechaProxPago
                If cPeriodo.Length > c_Ancho Then cPeriodo = cPeriodo.Substring(0, c_Ancho)
                Salida &= Centrar_Texto(cPeriodo, c_Ancho, False, HorizontalAlignment.Left) & vbCrLf

                Dim cMonto As String = IIf(IsDBNull(cF("")) = True, "", cF("")) & MontoLetras
                ' The amount line is skipped when MontoLetras is empty. Otherwise it goes through
                ' Ajustar_Texto instead of being cut at c_Ancho.
                If MontoLetras.Length > 0 Then
                    cMonto = Ajustar_Texto(c_Ancho, cMonto)
                    Salida &= Centrar_Texto(cMonto, c_Ancho, False, HorizontalAlignment.Left) & vbCrLf
                End If

                Dim cPedido As String = IIf(IsDBNull(cF("")) = True, "", cF("")) & NroPedido
                If NroPedido.Length > 0 Then
                    If cPedido.Length > c_Ancho Then cPedido = cPedido.Substring(0, c_Ancho)
                    Salida &= Centrar_Texto(cPedido, c_Ancho, False, HorizontalAlignment.Left) & vbCrLf
                End If
            End If

            ' Only the header reader is closed here, after every use of its columns has finished.
            cF.Close()
        End If

        ' The dotted rule is added whether or not a plan row was found.
        Salida &= vbCrLf & Centrar_Texto_Punteado(c_Ancho)


        Return Salida
    End Function
End Class
