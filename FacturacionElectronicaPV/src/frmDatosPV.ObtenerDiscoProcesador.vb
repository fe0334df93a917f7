' Reads a disk value and a processor value from an OLE DB database whose connection string
' includes the application's startup folder, and returns them through ByRef parameters. The form's
' Dispose override is also here. If any exception occurs, a file under the startup folder is
' started instead, and both outputs stay empty.
Imports System.Data.OleDb
Imports A.c8bc10cb5d25b7161c1a6f181b2f5607a

Partial Public Class frmDatosPV
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Clearing both outputs first lets callers get empty strings when no row is found or the
        ' query fails.
        disco = ""
        procesador = ""

        Dim conexion As String = c2116125bdef47f9f4bdc5304693b00c1(35792) & Application.StartupPath + c2116125bdef47f9f4bdc5304693b00c1(68479)
        Try
            Using conn As New OleDbConnection(conexion)
            conn.Open()

            Dim SQLConection As New ConexionNet(conn)

            Dim dr As DataTableReader = SQLConection.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(68636))

            ' Only the first row is used; if there are no rows, both values remain empty.
            If dr.Read Then
                disco = CStr(dr(c2116125bdef47f9f4bdc5304693b00c1(68697)))
                procesador = CStr(dr(c2116125bdef47f9f4bdc5304693b00c1(68708)))
            End If

            conn.Close()
            End Using
        Catch ex As Exception
            Process.Start(Application.StartupPath + c2116125bdef47f9f4bdc5304693b00c1(149938))
        End Try

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call. The base disposal in
            ' Finally runs even if that call throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
