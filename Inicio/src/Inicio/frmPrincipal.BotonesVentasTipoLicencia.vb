' Handles the main menu buttons for the about dialog, the sales and attendance windows, and a
' panel that shades one license type column in a grid. Each window comes from its Instance
' factory, which is passed the shared connection, product code and processor values from
' Licensing.StartupModule. The license panel compares _codigoLicencia with encoded strings to
' choose the column. Its timer runs from when the panel opens until the exit button stops it.
Imports System.Management
Imports System.Threading
Imports System.Security
Imports System.Data.OleDb
Imports System.Math
Imports System.Media
Imports System.Data.SqlClient

Namespace Inicio
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub OpenAboutDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim dlgAcercaDe As AcercaDe.frmPrincipal = AcercaDe.frmPrincipal.Instance(Licensing.StartupModule.Connection, Licensing.StartupModule.ProductCode, Licensing.StartupModule.ProcessorId, Licensing.StartupModule.ProcessorKey)
        ' A result other than 1 (DialogResult.OK) means the dialog was dismissed; if registration
        ' happened in the dialog, HaRegistrado makes the main form close itself.
        If dlgAcercaDe.ShowDialog <> 1 Then
            If dlgAcercaDe.HaRegistrado Then
                Me.Close()
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub OpenSalesForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVentas.Click

        ' Sales opens only when the license state check passes and CheckAccess returns False for
        ' the clicked button's name; otherwise the click does nothing.
        If CheckLicenseState() = True Then
            If Not CheckAccess(sender.Name) Then
                Dim frmVentas As Ventas.frmPrincipal = Ventas.frmPrincipal.Instance(Licensing.StartupModule.Database, _utilidades, _permisosEmpleado)
                frmVentas.Show()
            Else
                Exit Sub
            End If

        End If
    End Sub

    Private Sub OpenAttendanceForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAsistencia.Click
        Dim frmAsistencia As Asistencia.frmPrincipal = Asistencia.frmPrincipal.Instance(Licensing.StartupModule.Connection, Licensing.StartupModule.ProductCode, Licensing.StartupModule.ProcessorId)
        frmAsistencia.Show()
    End Sub

    Private Sub HighlightLicenseColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTipoLicencia.Click
        Dim showPanel As Boolean = True
        frTipoLicencia.Visible = True

        Dim utilidadesLicencia As New Utilidades.Utilidades1(Licensing.StartupModule.Connection, Licensing.StartupModule.ProductCode, Licensing.StartupModule.ProcessorId, "Inicio", Licensing.AppInfo.StartupDirectory)

        ' The first matching code picks column 2. The second picks column 3, or column 4 if that
        ' license is registered. Any other code leaves _currentIndex at its previous value.
        If _codigoLicencia = Licensing.StringTable.ReadEncodedString(3568) Then
            _currentIndex = 2
        ElseIf _codigoLicencia = Licensing.StringTable.ReadEncodedString(3571) Then
            _currentIndex = 3
            Dim licencia As New Licensing.LicenseManager(Licensing.StringTable.ReadEncodedString(2683), Licensing.StartupModule.Connection, Licensing.StartupModule.ProductCode, Licensing.StartupModule.ProcessorId)
            If licencia.IsRegistered() = True Then
                _currentIndex = 4
            End If
        End If
        gridTiposLicencia.Columns(_currentIndex).DefaultCellStyle.BackColor = Color.LightSteelBlue
        tmrResaltoTipoLicencia.Enabled = True
    End Sub


    Private Sub ToggleLicenseHighlight(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalirTipoLicencia.Click
        frTipoLicencia.Visible = False
        ' Stopping the timer here pairs with enabling it in HighlightLicenseColumn.
        tmrResaltoTipoLicencia.Enabled = False
    End Sub


End Class
End Namespace
