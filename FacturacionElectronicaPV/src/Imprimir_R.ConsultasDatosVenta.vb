' Gathers the values a printed sale receipt needs from the database: a fixed-width text line, the
' contingency electronic invoice number, the sale amount, the tip, the delivery person's name,
' home-delivery notes and fee, and whether and where to show a QR code. Each query method
' concatenates a numeric key into its SQL, runs it through ConsultaBD_DataTableReader and reads
' only the first row. Some methods use a ConexionNet passed in, while others use the class's own
' bd. A missing row or a null column gives an empty string, 0 or False.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports ComunicacionProsegur

Partial Public Class Imprimir_R


    ''' <summary>
    ''' Builds a line of cantReg characters: texto is padded or cut to cantReg-20, sufijo is
    ''' right-aligned to 9, then a space, then tipo is right-aligned to 10. For example, cantReg 40
    ''' gives 20+9+1+10 = 40. A sufijo or tipo longer than its width is not cut, so the line grows.
    ''' </summary>
    Private Function ObtenerRegDatos(ByVal cantReg As Integer, ByVal texto As String, ByVal sufijo As String, tipo As String) As String

        While Len(tipo) < 10
            tipo = " " + tipo
        End While

        While Len(sufijo) < 9
            sufijo = " " + sufijo
        End While

        Dim maxLon As Integer = cantReg - 20

        If Len(texto) < maxLon Then
            While Len(texto) < maxLon
                texto += " "
            End While
        Else
            texto = Mid(texto, 1, maxLon)
        End If

        Return texto & sufijo & " " & tipo
    End Function

    Private Function ObtenerCorrelativoFacturaElc(ByVal numventa As Long) As String
        Dim texto As String = ""

        ' Looks up the contingency invoice number for the sale and returns an empty string when
        ' there is no row or the value is null.
        Dim sSQL As String = "SELECT Num_Factura FROM MME_Facturas_Electronicas_Contingencia WHERE Venta_Factura= " + CStr(numventa)

        Dim dtrFactura As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)

        If dtrFactura.Read Then
            texto = IIf(IsDBNull(dtrFactura("Num_Factura")), "", dtrFactura("Num_Factura"))
        End If

        Return texto
    End Function

    Public Function ObtenerTotalSinDescuentos(ByVal bd As ConexionNet, numVenta As Long, tabla As String) As Double
        Dim total As Double = 0
        ' A numVenta of -1 or lower skips the query and returns 0.
        If numVenta > -1 Then
            Dim sSQL As String = "Select FE_MontoVenta From " + tabla + " Where Num_Venta =" + CStr(numVenta)

            ' The VENTAS table is matched on Cod_Venta; every other table is matched on Num_Venta.
            If tabla.ToUpper = "VENTAS" Then
                sSQL = "Select FE_MontoVenta From " + tabla + " Where Cod_Venta =" + CStr(numVenta)
            End If
            Dim rddatos As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)


            If rddatos.Read Then
                total = IIf(IsDBNull(rddatos("FE_MontoVenta")), 0, rddatos("FE_MontoVenta"))
            End If
            rddatos.Close()
        End If
        Return total

    End Function

    Public Function ObtenerPropina(ByVal bd As ConexionNet, numventa As Long) As Double
        Dim total As Double = 0
        ' The sale number is matched against Cod_Factura, not against a sale-number column.
        Dim sSQL As String = "Select Propina_Incl From MME_Ventas Where Cod_Factura =" + CStr(numventa)
        Dim rddatos As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        If rddatos.Read Then
            If Not IsDBNull(rddatos("Propina_Incl")) Then total = rddatos("Propina_Incl")
        End If

        rddatos.Close()
        Return total
    End Function
    Public Function ObtenerNomRepartidor(ByVal bd As ConexionNet, codRepartidor As Long) As String
        Dim resultado As String = ""
        ' A codRepartidor of zero or less returns an empty name without querying.
        If codRepartidor > 0 Then
            Dim sSQL As String = "Select Ape_Rep, Nom_Rep From Repartidores Where Cod_Rep=" & codRepartidor
            Dim rddatos As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)

            If rddatos.Read Then
                Dim apellido As String = ""
                ' Only the first letter of the surname is added after a space, giving the first
                ' name plus an initial.
                If Not IsDBNull(rddatos("Ape_Rep")) AndAlso rddatos("Ape_Rep").ToString.Length > 0 Then apellido = " " & rddatos("Ape_Rep").Substring(0, 1)
                resultado = rddatos("Nom_Rep") & apellido
            End If
            rddatos.Close()
        End If

        Return resultado
    End Function

    Public Function ObtenerobservacionesServDomi(ByVal bd As ConexionNet, numventa As String) As String
        Dim resultado As String = ""
        Dim numero As Long
        ' A non-numeric sale number returns an empty string, and only the parsed number reaches
        ' the SQL.
        If Not Long.TryParse(numventa, numero) Then Return resultado
        Dim sSQL As String = "Select observaciones from MME_ServiciosDomicilio Where num_venta =" & CStr(numero)
        Dim rddatos As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)

        If rddatos.Read Then
            If Not IsDBNull(rddatos("observaciones")) Then resultado = rddatos("observaciones")
        End If

        rddatos.Close()

        Return resultado
    End Function

    Public Function MostrarCodQR(ByVal bd As ConexionNet) As Boolean
        Dim resultado As Boolean = False
        ' Returns True when any row of tabla_adicional has CodigoQR set to 'SI'.
        Dim sSQL As String = "Select TOP 1 * from tabla_adicional WHERE  CodigoQR='SI'"
        Dim rddatos As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        If rddatos.Read Then
            resultado = True
        End If
        rddatos.Close()
        Return resultado
    End Function

    Public Function ObtenerUrlQR(ByVal bd As ConexionNet) As String
        Dim resultado As String = ""
        ' Takes Url from the first row of Verificacion_CUFE, or an empty string when there is no
        ' row or the value is null.
        Dim dtrQR As DataTableReader = bd.ConsultaBD_DataTableReader("Select TOP 1 * from Verificacion_CUFE")
        If dtrQR.Read Then
            resultado = IIf(IsDBNull(dtrQR("Url")), "", dtrQR("Url"))
        End If

        Return resultado
    End Function

    Private Function ObtenerValorPorTipo(ByVal tipo As String, ByVal numVenta As Long) As Double
        Dim valor As Double = 0
        ' Only the type "domicilio", in any letter case, has a value, which is the delivery fee;
        ' every other type gives 0.
        If tipo.ToLower <> "domicilio" Then
            Return 0
        Else
            Try
                Dim sSQL As String = "Select Valor_Domicilio From MME_ServiciosDomicilio Where num_venta =" + CStr(numVenta)
                Dim rddatos As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
                If rddatos.Read Then
                    If Not IsDBNull(rddatos(0)) Then valor = rddatos(0)
                End If
                rddatos.Close()
            Catch ex As Exception
                valor = 0
            End Try
            Return valor
        End If
    End Function

End Class
