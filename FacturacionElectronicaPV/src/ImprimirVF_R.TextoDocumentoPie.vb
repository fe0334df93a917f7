' Builds two text blocks for printing: a body for one document, read from the database by its id
' and wrapped to a given width, and a footer read by a fixed query and passed to FormatearTexto.
' Both methods read rows through the shared conexion field. Both then append as many copies of the
' 50067 fragment as ObtenerLineasAvance returns, so conexion must be assigned before either runs.
#Region "Imports"

Imports System.ServiceModel

Imports System.Drawing.Imaging
Imports ComprobacionQR
Imports System.Drawing
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Deployment.Application
Imports Application
Imports Configuracion
Imports System.Drawing.Printing
Imports System.Data.SqlClient

#End Region


Partial Public Class ImprimirVF_R
#Region "Declaraciones"
    ''' <summary>
    ''' Shared by both methods, so if it is Nothing, either call throws before any text is built.
    ''' </summary>
    Dim conexion As ConexionNet
#End Region

    ''' <summary>
    ''' Result order: the LineaSeparadora(ancho) line, two fixed fragments, the wrapped content,
    ''' then the advance fragments.
    ''' </summary>
    Private Function ObtenerTextoDocumento(ByVal ancho As Integer, ByVal idDocumento As Long) As String
        Dim texto As String = ""
        texto = LineaSeparadora(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        texto &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58103)
        Dim contenido As String = ""
        ' The query text is the document id set between two fixed fragments.
        Dim consulta As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58136) & CStr(idDocumento) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58598)
        Dim lector As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        ' Each row overwrites contenido, so only the last row is kept. With no rows, contenido
        ' stays empty and the Else branch adds only the closing fragment.
        While lector.Read()
            contenido = CStr(lector(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58086)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58645) & lector(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58654)))
        End While
        Dim posicion As Integer = 1
        ' Example with ancho 10 and a length of 25: characters 1 to 10 go first. Then 11 to 20,
        ' since 15 characters remain. Then the last 5, and posicion becomes 26, which ends the
        ' loop. A length equal to ancho is not split.
        If contenido.Length > ancho Then
            texto = texto & Mid(contenido, posicion, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            posicion = ancho + 1
            While posicion <= contenido.Length
                If contenido.Substring(posicion - 1).Length > ancho Then
                    texto = texto & Mid(contenido, posicion, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                    posicion = posicion + ancho
                Else
                    texto = texto & contenido.Substring(posicion - 1) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                    ' Moving posicion past the end stops the loop after the last short piece.
                    posicion = contenido.Length + 1
                End If
            End While
        Else
            texto = texto & contenido & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        End If
        ' A count of zero or less adds no fragments.
        Dim lineasAvance As Integer = ObtenerLineasAvance()
        For i As Integer = 1 To lineasAvance
            texto &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        Next
        Return texto
    End Function

    ''' <summary>
    ''' Unlike the body, it reads only the first row, and FormatearTexto does the wrapping. With no
    ''' row, it formats an empty string.
    ''' </summary>
    Private Function ObtenerTextoPie(ByVal ancho As Integer) As Object
        Dim texto As String = ""
        Dim contenido As String = ""
        Dim lector As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58681))
        If lector.Read() Then contenido = CStr(lector(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(54624)))
        texto = FormatearTexto(ancho, contenido)
        Dim lineasAvance As Integer = ObtenerLineasAvance()
        For i As Integer = 1 To lineasAvance
            texto &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        Next
        Return texto
    End Function
End Class
