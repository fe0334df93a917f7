Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Utilidades
Imports ConexionBD
Imports PermisosEmpleado
Imports PanelTactil
Imports Redimensionar
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports System.Drawing.Imaging
Imports Comprobaciones
Imports FormasPago
Imports Caja
Imports Aseguradoras
Imports Ventas_Clientes
Imports Productos
Imports Servicios
Imports Avisos
Imports Clientes
Imports Vehiculos
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Listados
Imports Bancos
Imports EnvioEmail
Imports Agenda
Imports Tarifas
Imports Estadisticas
Imports ServicioCorreos
Imports EnvioMensajes
Imports SMS
Imports ComprobacionQR
Partial Public Module Principal

    ''' <summary>
    ''' Copies the stored CFDI row of a document into CFDI_Log under the new invoice number. It
    ''' returns False only when an exception is raised, so a missing source row still returns True
    ''' with nothing written.
    ''' </summary>
    Private Function RegistrarLogCFDI(ByVal tipoDocumento As String, ByVal conexion As ConexionBD.ConexionBD, ByVal idFacturaCFDI As Long, ByVal idFactura As Long, ByVal fecha As DateTime) As Boolean
        Dim resultado As Boolean = True
        ' Factura maps to 1 and BajaFactura to 2; any other document type keeps 0 and is queried
        ' as Tipo = 0.
        Dim tipo As String = "0"
        If tipoDocumento = "Factura" Then tipo = "1"
        If tipoDocumento = "BajaFactura" Then tipo = "2"

        Try
            Dim dr As DataTableReader
            ' idFacturaCFDI only selects the source row, while idFactura is the number the log row
            ' records.
            Dim consulta As String = "select* from CFDI where Tipo = " + tipo + " And Factura = " + CStr(idFacturaCFDI)
            ' The store filter is added only when a customer id is set, so a store with no
            ' customer is not filtered.
            If conexion.idCliente > 0 Then
                consulta += " And Cliente = " + CStr(conexion.idCliente)
                If conexion.tienda > 0 Then consulta += " And Tienda = " + CStr(conexion.tienda)
            End If
            dr = conexion.ConsultaBD_DataTableReader(consulta)
            ' Only the first matching row is copied.
            If dr.Read Then
                ' Each field is appended as Name@value followed by a semicolon, the form
                ' Insert_BD_Local receives here.
                Dim sql As String = "Factura@" + CStr(idFactura) + ";"
                sql += "FechaAlta@" + fecha.ToString(formatoFechaRegistro) + ";"
                sql &= "CFDI@" & literalSQL(dr.Item("CFDI")) & ";"
                sql &= "FechaHora@" & dr.Item("FechaHora") & ";"
                sql &= "C_Digital@" & literalSQL(dr.Item("C_Digital")) & ";"
                sql &= "C_Original@" & literalSQL(dr.Item("C_Original")) & ";"
                sql &= "Serie_Emisor@" & literalSQL(dr.Item("Serie_Emisor")) & ";"
                sql &= "Serie_SAT@" & literalSQL(dr.Item("Serie_SAT")) & ";"
                sql &= "Estado_SAT@" & literalSQL(dr.Item("Estado_SAT")) & ";"
                sql &= "FechaTimbrado@" & dr.Item("FechaTimbrado") & ";"
                ' Estado is written as Correcto whatever the source row holds.
                sql += "Estado@Correcto;"
                sql &= "Error@" & literalSQL(dr.Item("Error")) & ";"
                sql &= "UUID@" & literalSQL(dr.Item("UUID")) & ";"
                sql &= "Version@" & literalSQL(dr.Item("Version")) & ";"
                ' Empleado comes from the module-level idTrabajador, not from the source row.
                sql += "Empleado@" + CStr(idTrabajador) + ";"
                ' Null Fecha_Receptor and C_Original_SAT become 0, while a null Importe_Total
                ' becomes empty text.
                sql &= "Fecha_Receptor@" & IIf(IsDBNull(dr.Item("Fecha_Receptor")), 0, dr.Item("Fecha_Receptor")) & ";"
                sql &= "C_Original_SAT@" & IIf(IsDBNull(dr.Item("C_Original_SAT")), 0, dr.Item("C_Original_SAT")) & ";"
                sql &= "Importe_Total@" & IIf(IsDBNull(dr.Item("Importe_Total")), "", dr.Item("Importe_Total")) & ";"
                ' Concepto_Cancelar is left out entirely when null rather than written empty.
                If IsDBNull(dr.Item("Concepto_Cancelar")) = False Then sql &= "Concepto_Cancelar@" & literalSQL(dr.Item("Concepto_Cancelar")) & ";"
                conexion.Insert_BD_Local("CFDI_Log", sql, "")
            End If
        Catch ex As Exception
            ' Failures in the query or the insert surface only through this False result.
            resultado = False
        End Try

        Return resultado
    End Function


End Module
