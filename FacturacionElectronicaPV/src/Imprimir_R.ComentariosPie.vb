' Builds footer text for a printed receipt: a block of store comments and a billing legend. Each
' block is read from the database through conexionDatos, wrapped to the column width and followed
' by the number of blank lines that c6242f4d18b3e9bf8e52395e3919b39c9 returns.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Partial Public Class Imprimir_R


    Private Function ObtenerComentariosPie(ByVal anchoColumna As Integer, ByVal idTienda As Long) As String

        Dim texto As String = ""

        texto = LineaSubrayada(anchoColumna) + vbCrLf
        texto &= "Comentarios adicionales al pie:" + vbCrLf

        'Cargar De BD
        Dim comentarios As String = ""
        Dim consulta As String = "Select comentario1, comentario2, comentario3, comentario4, comentario5 From ParametrosGenerales Where Id_Tienda = " & idTienda

        Dim lector As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(consulta)

        ' Each row overwrites comentarios, so only the last row counts; with no row it stays empty
        ' and just a blank line follows the header.
        While (lector.Read)
            comentarios = lector("comentario1") & " " & lector("comentario2")
        End While

        ' inicioCorte is 1-based for Mid, so Substring uses inicioCorte - 1. For example, with
        ' width 10 and 25 characters this writes characters 1-10, then 11-20, then 21-25 through
        ' the Else branch.
        Dim inicioCorte = 1
        If comentarios.Length > anchoColumna Then

            texto &= Mid(comentarios, inicioCorte, anchoColumna) + vbCrLf
            inicioCorte = anchoColumna + 1

            Do While inicioCorte <= comentarios.Length

                If comentarios.Substring(inicioCorte - 1).Length > anchoColumna Then

                    texto &= Mid(comentarios, inicioCorte, anchoColumna) + vbCrLf
                    inicioCorte += anchoColumna

                Else

                    texto &= comentarios.Substring(inicioCorte - 1) + vbCrLf
                    inicioCorte = comentarios.Length + 1

                End If

            Loop

        Else
            texto &= comentarios + vbCrLf
        End If

        Dim saltosDeLinea = c6242f4d18b3e9bf8e52395e3919b39c9()
        For i As Integer = 1 To saltosDeLinea
            texto &= vbCrLf
        Next

        Return texto

    End Function

    Private Function ObtenerLeyendaPie(ByVal anchoColumna As Integer)

        Dim texto As String = ""
        Dim leyenda As String = ""

        ' Only the first row's Leyenda is used; with no row the legend stays empty before
        ' wrapping.
        Dim lector As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("Select Leyenda From vParametrosFacturacion")
        If lector.Read Then
            leyenda = lector("Leyenda")
        End If

        texto = DividirEnLineas(anchoColumna, leyenda)

        Dim saltosDeLinea = c6242f4d18b3e9bf8e52395e3919b39c9()
        For i As Integer = 1 To saltosDeLinea
            texto &= vbCrLf
        Next

        Return texto

    End Function

End Class
