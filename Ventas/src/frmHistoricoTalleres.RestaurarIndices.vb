Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports PanelTactil
Imports Redimensionar
Imports System.Data
Imports FacturacionElectronicaPV
Imports ImpresionVentas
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
Imports Microsoft.Reporting.WinForms
Imports Listados
Imports Bancos
Imports EnvioEmail
Imports Agenda
Imports Tarifas
Imports Estadisticas
Imports ServicioCorreos
Imports EnvioMensajes
Imports SMS
Imports System.Windows.Forms.DataVisualization.Charting
Imports ComprobacionQR

Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"


    ''' <summary>
    ''' Database connection used both to read the rows and to write each row's new index.
    ''' </summary>
    Dim bd As ConexionBD.ConexionBD

#End Region

    ''' <summary>
    ''' Walks the rows linked to a document and gives each one consecutive index values, starting
    ''' from the value returned by M_Recuperar_lastIndex_TRAT_IMPORT.
    ''' </summary>
    Public Sub RestaurarIndices(tipoV As String, numero As Long, numAbono As Long)

        Dim numIndiceInicio As Integer = M_Recuperar_lastIndex_TRAT_IMPORT(96300)

        Dim tabla As String = ""

        ' Picks the table from tipoV; if tipoV matches none of these, tabla stays empty and the
        ' query is built without a table name.
        If tipoV = M_Campo(19978) Then
            tabla = M_Campo(29484)
        ElseIf tipoV = M_Campo(7096) Then
            tabla = M_Campo(38052)
        ElseIf tipoV = M_Campo(5168) Then
            tabla = M_Campo(13095)
        ElseIf tipoV = M_Campo(5202) Then
            tabla = M_Campo(38083)
        ElseIf tipoV = M_Campo(11733) Then
            tabla = M_Campo(69364)
        End If

        Dim sQuery As String = M_Campo(38112) & tabla & M_Campo(92652) & numero & M_Campo(22205)
        ' For this type the rows are filtered by numAbono instead of numero.
        If tipoV = M_Campo(11733) Then
            sQuery = M_Campo(38112) & tabla & M_Campo(93745) & numAbono & M_Campo(22205)
        End If

        Dim cursor As DataTableReader

        cursor = bd.ConsultaBD_DataTableReader(sQuery)

        While cursor.Read

            ' Null values are replaced by M_Campo(8683) and 0, so the update filter always gets a
            ' value.
            Dim field As String = IIf(IsDBNull(cursor(M_Campo(8581))) = True, M_Campo(8683), cursor(M_Campo(8581)))
            Dim id As Long = IIf(IsDBNull(cursor(M_Campo(8486))) = True, 0, cursor(M_Campo(8486)))

            ' The update filter uses the same key as the query above, so each update hits the row
            ' just read.
            If tipoV = M_Campo(11733) Then
                bd.Update_BD_Local(tabla, M_Campo(11953) & numIndiceInicio & M_Campo(9769), M_Campo(93780) & numAbono & M_Campo(93805) & cursor(M_Campo(3338)) & M_Campo(93834) & field & M_Campo(13312) & M_Campo(93865) & id & "")
            Else
                bd.Update_BD_Local(tabla, M_Campo(11953) & numIndiceInicio & M_Campo(9769), M_Campo(93892) & numero & M_Campo(93805) & cursor(M_Campo(3338)) & M_Campo(93834) & field & M_Campo(13312) & M_Campo(93865) & id & "")
            End If

            ' With a start of 5 and three rows, the rows get 5, 6 and 7, in the order the reader
            ' returns them.
            numIndiceInicio += 1

        End While

    End Sub

End Class
