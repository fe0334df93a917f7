' Counts the unsent email rows for one location in ListadoEmailGestion and shows the result on the
' form. Clicking Label14 triggers the count, using the location typed in txtNroEnvios. The file
' also filters keystrokes in txtContarEnvios and sets EntornoActual from the checked provider
' radio button.
Imports System.Data.SqlClient
Imports Comprobaciones
Imports EnvioEmail
Imports BD = ConexionBD.ConexionBD
Imports Utilidades

Partial Public Class frmListadoClientesGestion
    Inherits System.Windows.Forms.Form

    Private Sub LoadShipmentCounts(ByVal vubicacion As Integer)

        ' Only rows with enviado=0 are counted, so the figure is the pending total for that
        ' location.
        Dim vConsulta As String = "Select Count(*) as NumeroRegistros FROM dbo.ListadoEmailGestion where UbicacionEmail=" & vubicacion & " and enviado=0"

        'Conexión a al BD
        Dim drDatos As DataTableReader
        drDatos = _database.ConsultaBD_DataTableReader(vConsulta)

        If drDatos.Read Then
            ' A NULL count shows as 0.
            Label14.Text = "Registros en BD " & vubicacion & ": " & IIf(IsDBNull(drDatos("NumeroRegistros")), 0, drDatos("NumeroRegistros"))
            ' The count is also kept in Label4.Tag, so other code can read the number without
            ' parsing label text.
            Label4.Tag = (IIf(IsDBNull(drDatos("NumeroRegistros")), 0, drDatos("NumeroRegistros")))
            ' Pending is this unsent count. For
            ' example, a total of 500 with 120 unsent shows 120.
            lblPendiente.Text = "Pendiente de Envio: " & (IIf(IsDBNull(drDatos("NumeroRegistros")), 0, drDatos("NumeroRegistros")))
        End If

        drDatos.Close()

    End Sub


    Private Sub OnNumericKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtContarEnvios.KeyPress

        Dim comprobar As New Comprobaciones.Comprobaciones
        ' The key is replaced with whatever the numeric check returns for it.
        e.KeyChar = comprobar.textoSoloNumeros(e.KeyChar)

    End Sub

    Private Sub OnProviderChanged(sender As Object, e As EventArgs) Handles rbSolver.CheckedChanged, rbMelsarex.CheckedChanged, rbTPV.CheckedChanged

        ' If no button is checked, EntornoActual keeps its previous value.
        If rbSolver.Checked = True Then
            EntornoActual = "Solver"
        ElseIf rbMelsarex.Checked = True Then
            EntornoActual = "Melsarex"
        ElseIf rbTPV.Checked = True Then
            EntornoActual = "TPV"
        End If

    End Sub

    Private Sub OnShipmentCountChanged(sender As Object, e As EventArgs) Handles Label14.Click

        If txtNroEnvios.Text.Length > 0 Then
            ' CInt raises an exception when the text is not a whole number.
            LoadShipmentCounts(CInt(txtNroEnvios.Text))
        Else
            Label14.Text = "Registros pendiente de envio"
        End If

    End Sub


End Class
