' Loads company branding for the listings form. It queries the Empresa table, filtered by client
' and store when the connection sets them, and shows the flag image if its file exists under the
' startup folder. It also keeps the invoice logo value in a field.
Imports System.Data.SqlClient
Imports Utilidades.Validadores
Imports Utilidades.Formatear
Imports Utilidades.Conversiones
Imports ConexionBD.ConexionBD
Imports System.ComponentModel
Imports System.IO
Imports System.Data.OleDb


Partial Public Class frmListadosVarios
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Holds the invoice logo value read by CargaDatos and is left unchanged when that column is
    ''' null.
    ''' </summary>
    Dim LogoEmpresa As String
    Private conex As ConexionBD.ConexionBD

    Private Sub CargaDatos()
        ' A failing query or image load moves on to the next statement instead of raising an
        ' error.
        On Error Resume Next

        '/////////////////////////////////////////////////////////////////////////
        'LOGO DE LA EMPRESA   ///////////////////////////////////////////////////

        Bandera.Image = Nothing
        ' The flag stays hidden unless its file is found below.
        Bandera.Visible = False

        Dim cadena As String = "SELECT * FROM Empresa"

        ' With idCliente 3 and tienda 5 the query becomes "SELECT * FROM Empresa Where idCliente =
        ' 3 AND idTienda = 5". A value below zero adds no filter, and the store filter is added
        ' only together with the client filter.
        If (conex.idCliente > -1) Then
            cadena = cadena & " Where idCliente = " & conex.idCliente
            If (conex.tienda > -1) Then
                cadena = cadena & " AND idTienda = " & conex.tienda
            End If
        End If

        Dim dr As DataTableReader = conex.ConsultaBD_DataTableReader(cadena)
        If dr Is Nothing Then Exit Sub

        ' Only the first matching row is used.
        If (dr.Read) Then

            If (IO.File.Exists(Application.StartupPath & "\imagenes\bandera\" & dr("Bandera"))) Then
                Bandera.Load(Application.StartupPath & "\imagenes\bandera\" & dr("Bandera"))
                Bandera.Visible = True
            End If

            If (Not IsDBNull(dr("Logotipo_Facturas"))) Then
                LogoEmpresa = dr("Logotipo_Facturas")
            End If

        End If

        dr.Close()

        On Error GoTo 0

        '/////////////////////////////////////////////////////////////////////////

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Designer components are released only on an explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
