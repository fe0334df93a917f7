' Partial form class that shows a client or store image in the Bandera picture box, looked up in
' the ImageComercio table through the conagenda connection and loaded from the FotosCliente folder
' under the startup path, and that frees its components container when disposed.
Imports System.ComponentModel
Imports System.IO

Partial Public Class frmListadosGenerales
    Inherits System.Windows.Forms.Form

    Private components As IContainer
    Dim conagenda As ConexionBD.ConexionBD
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox

    Private Sub CargarFoto()
        ' Any runtime error skips to the next statement, so a failed query or file load leaves the
        ' picture cleared and hidden.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim readerBand As DataTableReader
        Dim acceso As String = "select * from ImageComercio"
        ' A value of -1 or lower leaves the filter off, and the store filter is added only under a
        ' client filter; e.g. idCliente 5 and tienda -1 gives "select * from ImageComercio where
        ' idCliente=5".
        If conagenda.idCliente > -1 Then
            acceso = acceso & " where idCliente=" & conagenda.idCliente
            If conagenda.tienda > -1 Then acceso = acceso & " and idTienda=" & conagenda.tienda
        End If
        readerBand = conagenda.ConsultaBD_DataTableReader(acceso)
        ' Only the first returned row is used.
        If readerBand IsNot Nothing AndAlso readerBand.Read Then

            If File.Exists(Application.StartupPath & "\FotosCliente\" & readerBand("strImagen")) Then
                Bandera.Load(Application.StartupPath & "\FotosCliente\" & readerBand("strImagen"))
                ' Visible only when loading actually produced an image.
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If
        End If
        readerBand.Close()
        On Error GoTo 0
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            ' Components are freed only on an explicit dispose, while Finally makes the base
            ' form's cleanup run even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
