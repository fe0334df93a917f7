' Loads the license records for the current reference code from the database into gridRegistros,
' then queries the Azure side for those same licenses into gridAzure. The first grid's rows drive
' everything after: they trigger GestionarQRDR for rows without a QR and supply the quoted license
' list and the idClienteDR that VisorRegistros.Principal.BuscarLicencia needs. Afterwards the
' Azure rows get readable state text and colour coding.
Imports System.Runtime.InteropServices
Imports VisorAzure
Imports VisorRegistros
Imports Utilidades

Imports ConexionBD
Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form


    '****************************************************************
    '*
    '* Variables Globales
    '*
    '****************************************************************

    Private Sub BuscarAzure()
        Dim sFiltroTienda As String = ""
        If Conexion.idCliente > -1 Then
            sFiltroTienda = sFiltroTienda & "and idCliente ='" & Conexion.idCliente
            If Conexion.tienda > -1 Then
                sFiltroTienda = sFiltroTienda & " and tienda ='" & Conexion.tienda
            End If
        End If

        ' Selects licenses whose numRef equals codigo, aliasing several columns so the grid
        ' exposes names such as CodigoPas, TiendaPas and Estado.
        Dim sConsulta As String = "Select distinct idLicenciaDR, idQR_DR, idCliente as CodigoPas, tienda as TiendaPas, idCliente, tienda, Versionado, FechaInstalacionDR as FechaInstalacion, FechaVersionDR as FechaVersion, ValidaUrlDR as Estado, EstadoDG, Tipo, idClienteDR, TipoECI, EstadoDR as Estado" & sFiltroTienda & " from TBL_LICENCIAS where numRef = " & codigo
        ' The tienda condition is added only when an idCliente is also set; values of -1 or below
        ' mean no filter.
        If Conexion.idCliente > -1 Then
            sConsulta = sConsulta & " and idCliente ='" & Conexion.idCliente
            If Conexion.tienda > -1 Then
                sConsulta = sConsulta & " and tienda ='" & Conexion.tienda
            End If
        End If
        sConsulta = sConsulta & "'"
        Dim dt As DataTable = Conexion.ConsultaBD_DataTable(sConsulta)
        gridRegistros.DataSource = dt

        Dim QR As String = ""
        Dim licencias As String = ""
        ' For each local row, marks Estado in red when EstadoDR is "Desactivado", asks
        ' GestionarQRDR to handle rows with an empty idQR_DR, and appends the license id to a
        ' quoted, comma-separated list.
        For Each row As DataGridViewRow In gridRegistros.Rows
            If row.Cells("EstadoDR").Value = "Desactivado" Then
                row.Cells("Estado").Style.BackColor = Color.Red
            Else
                row.Cells("Estado").Style.BackColor = Color.White
            End If
            If row.Cells("TipoECI").Value = "" Then row.Cells("TipoECI").Value = ""
            If row.Cells("idQR_DR").Value = "" Then
                GestionarQRDR(codigo, row.Cells("idLicenciaDR").Value, row.Cells("idClienteDR").Value)
            Else
                If QR.Length = 0 Then QR = row.Cells("idQR_DR").Value
            End If
            licencias = licencias & (", '" & row.Cells("idLicenciaDR").Value & "'")
        Next

        'Consultar En Azure
        Dim data_azure As DataTable = gridAzure.DataSource
        'Comprobar si DataTable tiene o no estructura
        If Not IsNothing(data_azure) Then
            ' Clears the previous Azure results first, so an empty search leaves no stale rows
            ' behind.
            data_azure.Clear()
        End If
        'Rellenar DataGridView AZURE
        If gridRegistros.Rows.Count > 0 Then
            ' Drops only the leading comma: rows A and B build ", 'A', 'B'", which becomes " 'A',
            ' 'B'" with a leading space.
            licencias = licencias.Substring(1)
            Dim inst As String = gridRegistros.Rows(0).Cells("idLicenciaDR").Value
            ' The search uses the first row's idClienteDR for every license in the list.
            Dim ctrl As Integer = gridRegistros.Rows(0).Cells("idClienteDR").Value
            Dim visor As New VisorRegistros.Principal
            visor.BuscarLicencia(gridAzure, ctrl, cbTipoCliente.Text, licencias, "")
            'Modificar color a columnas
            For Each row In gridAzure.Rows
                row.Cells("QR").Value = Constantes.Text(row.Cells("Agregado").Value)
                ' Translates the numeric entregable code into text; codes 6, 7 and any unlisted
                ' value leave Estado as it is.
                Select Case row.Cells("entregable").Value
                    Case 0
                        row.Cells("Estado").Value = "Pendiente"
                    Case 1
                        row.Cells("Estado").Value = "Test"
                    Case 2
                        row.Cells("Estado").Value = "Preparado"
                    Case 3
                        row.Cells("Estado").Value = "Modificado"
                    Case 4
                        row.Cells("Estado").Value = "Descargado"
                    Case 5
                        row.Cells("Estado").Value = "Falta QR"
                    Case 8
                        row.Cells("Estado").Value = "Descartado"
                End Select
                gridAzure.Columns("actualizado").Visible = True
                ' The actualizado code sets the colour: 1 yellow, 2 green, 3 red; other values
                ' keep the current colour.
                Select Case row.Cells("actualizado").Value
                    Case 1
                        row.Cells("actualizado").Style.BackColor = Color.Yellow
                    Case 2
                        row.Cells("actualizado").Style.BackColor = Color.Green
                    Case 3
                        row.Cells("actualizado").Style.BackColor = Color.Red
                End Select
            Next

        End If
    End Sub

End Class
End Namespace
