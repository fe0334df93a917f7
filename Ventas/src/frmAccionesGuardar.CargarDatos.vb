' Loads the saved default output choice (tickets or listings) for the current disk and process
' from empleados_acciones into the two radio options, and releases designer components on
' disposal.
Imports Utilidades

Partial Public Class frmAccionesGuardar
    Inherits System.Windows.Forms.Form

    Private bd As ConexionBD.ConexionBD
    Private util As Utilidades.Utilidades1
    'Requerido por el Diseñador de Windows Forms
    Private preCargando As Boolean

#Region "Rutinas"
    Private Sub cargarDatos()
        preCargando = True
        ' Tickets is preselected so it remains the choice when no row matches or defecto holds
        ' another value.
        optTickets.Checked = True
        optListados.Checked = False
        ' Quotes are doubled in both values, which are joined with no separator into one disco
        ' key.
        Dim sqlConsulta As String = "SELECT * FROM empleados_acciones WHERE disco = '" & Replace(util.disco_num, "'", "''") & Replace(util.proc, "'", "''") & "'"
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sqlConsulta)
        ' Only the first matching row is read.
        If dtr.Read Then
            If dtr.Item("defecto") = "tickets" Then
                optTickets.Checked = True
            ElseIf dtr.Item("defecto") = "listados" Then
                optListados.Checked = True
            End If
        End If
        preCargando = False
    End Sub

#End Region

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
