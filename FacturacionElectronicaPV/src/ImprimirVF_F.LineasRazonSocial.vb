Imports System.Data.SqlTypes
Imports FacturacionElectronicaPV.Recursos.Textos

Partial Public Class ImprimirVF_F
#Region "Linea de Razon social"
    Private Function LineaRazonSocial(anchoLinea As Integer, id As Long) As String
        Dim linea As String = ""

        'Inicio de variables
        linea = LineaEncabezado(anchoLinea) + ObtenerTexto(50067)
        linea = linea + ObtenerTexto(58103)

        '- Leer datos tabla
        Dim razonSocial As String = ""
        Dim consulta As String = ObtenerTexto(58136) & CStr(id) & ObtenerTexto(58598)

        Dim lector As DataTableReader
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        ' Every row overwrites razonSocial, so only the last row is kept; with no rows it stays
        ' empty and one empty line is still written below.
        Do While lector.Read
            razonSocial = lector(ObtenerTexto(58086)) & ObtenerTexto(58645) & lector(ObtenerTexto(58654))
        Loop

        Dim posicion As Integer = 1
        ' A name no longer than anchoLinea goes out on a single line without wrapping.
        If razonSocial.Length > anchoLinea Then
            linea = linea & Mid(razonSocial, posicion, anchoLinea) & ObtenerTexto(50067)
            posicion = anchoLinea + 1 'Realiza un salto después del Mid anterior. Cuando el bucle continue se realizara un salto mas con el step 8
            Do While posicion <= razonSocial.Length
                If razonSocial.Substring(posicion - 1).Length > anchoLinea Then
                    linea = linea & Mid(razonSocial, posicion, anchoLinea) & ObtenerTexto(50067)
                    posicion += anchoLinea
                Else
                    ' Mid counts from 1 and Substring from 0, so posicion - 1 starts at the same
                    ' character; setting posicion past Length ends the loop.
                    linea = linea & razonSocial.Substring(posicion - 1) & ObtenerTexto(50067)
                    posicion = razonSocial.Length + 1
                End If
            Loop
        Else
            linea = linea & razonSocial & ObtenerTexto(50067)
        End If

        'Inicializar un salto vacio de segunda linea - Salto adicional 
        Dim saltos As Integer = NumeroSaltosLinea()
        ' Zero or a negative count adds no blank lines.
        For i = 1 To saltos
            linea = linea & ObtenerTexto(50067)
        Next

        'Retorna valor de linea
        Return linea
    End Function
#End Region

#Region "Linea de Domicilio"
    Private Function LineaDomicilio(ByVal anchoLinea As Integer) As Object
        Dim linea As String = ""

        Dim domicilio As String = ""

        Dim lector As DataTableReader
        lector = conexion.ConsultaBD_DataTableReader(ObtenerTexto(58681))
        ' Only the first row is read; with none, the address is empty.
        If lector.Read() Then
            domicilio = lector(ObtenerTexto(54624))
        End If

        linea = AjustarTexto(anchoLinea, domicilio)
        linea = linea & ObtenerTexto(47428)

        'Inicializar un salto vacio de segunda linea - Salto adicional 
        Dim saltos As Integer = NumeroSaltosLinea()
        For i = 1 To saltos
            linea = linea & ObtenerTexto(50067)
        Next

        'Retorna valor de linea
        Return linea
    End Function
#End Region
End Class
