' These helpers of the printing class read settings from the database through the shared _database
' connection. Each country check reads the first row of Sistema and compares its Pais_Sis column
' with a fixed name. Each font helper looks up one Sistema_Parametros entry by name and falls back
' to a fixed default. No state is cached, so every call runs a fresh query.
Imports System.Data.SqlClient
Imports Utilidades
Imports System.Drawing.Printing
Imports Configuracion
Imports ConexionBD
Imports ThoughtWorks.QRCode
Imports System.Drawing.Imaging
Imports Redimensionar
Imports FacturacionElectronicaPV.FEPV

Partial Public Class Imprimir

    ''' <summary>
    ''' Gives back the cleaned text, or an empty string when nothing is left after the replacement.
    ''' </summary>
    Private Function AddTextoOnOffNuevo(ByVal texto As String) As String
        Dim retorno As String = ""
        If IsDBNull(texto) Then texto = ""

        If texto.Contains("") Then
            texto = texto.Replace("", "")
        End If

        If texto.Length > 0 Then retorno = texto
        Return retorno
    End Function


#Region "Validaciones de Repblica Dominicana"

    ''' <summary>
    ''' Returns True only when the first Sistema row has Pais_Sis equal to "ECUADOR". It returns
    ''' False when there are no rows or the value is null.
    ''' </summary>
    Private Function esEcuador() As Boolean
        Dim retorno As Boolean = False

        Dim consulta As String = "SELECT * FROM Sistema"
        Dim tabla As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)

        ' Only the first row is read, so a second Sistema row never changes the result.
        If tabla.Read() Then
            If IsDBNull(tabla("Pais_Sis")) = False Then
                If tabla("Pais_Sis") = "ECUADOR" Then
                    retorno = True
                End If
            End If
        End If
        ' Closing the reader frees it before the result is returned.
        tabla.Close()
        Return retorno
    End Function

    Private Function esPeruChile() As Boolean
        Dim retorno As Boolean = False

        Dim consulta As String = "SELECT * FROM Sistema"
        Dim tabla As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)

        If tabla.Read() Then
            If IsDBNull(tabla("Pais_Sis")) = False Then
                ' Either "CHILE" or "PERU" gives True, so callers treat both countries the same
                ' way.
                If tabla("Pais_Sis") = "CHILE" Or tabla("Pais_Sis") = "PERU" Then
                    retorno = True
                End If
            End If
        End If
        tabla.Close()
        Return retorno
    End Function

    Private Function esRepDom() As Boolean
        Dim retorno As Boolean = False

        Dim consulta As String = "SELECT * FROM Sistema"
        Dim tabla As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)

        If tabla.Read() Then
            If IsDBNull(tabla("Pais_Sis")) = False Then
                If tabla("Pais_Sis") = "DOMINICANA" Then
                    retorno = True
                End If
            End If
        End If
        tabla.Close()
        Return retorno
    End Function

#End Region

#Region "Letras"

    ''' <summary>
    ''' Falls back to "Arial" when the 'LetraReportes' row is missing or its Valor_SisPar is null.
    ''' </summary>
    Private Function obtenerTipoLetra() As String
        Dim retorno As String = "Arial"
        Dim consulta As String = "SELECT * FROM Sistema_Parametros WHERE NomPar_SisPar ='LetraReportes'"
        Dim tabla As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If tabla.Read() Then
            ' A non-null value is returned as stored, without checking that such a font exists.
            If IsDBNull(tabla.Item("Valor_SisPar")) = False Then retorno = tabla.Item("Valor_SisPar")
        End If
        tabla.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' The size comes back as a string, such as the default "12", so callers must convert it to a
    ''' number before use.
    ''' </summary>
    Private Function obtenerTamLetraTitulo() As String
        Dim retorno As String = "12"
        Dim consulta As String = "SELECT * FROM Sistema_Parametros WHERE NomPar_SisPar ='LetraRepTit'"
        Dim tabla As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If tabla.Read() Then
            If IsDBNull(tabla.Item("Valor_SisPar")) = False Then retorno = tabla.Item("Valor_SisPar")
        End If
        tabla.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' Works like the title lookup but reads 'LetraCuerpo', also defaulting to "12".
    ''' </summary>
    Private Function obtenerTamLetraCuerpo() As String
        Dim retorno As String = "12"
        Dim consulta As String = "SELECT * FROM Sistema_Parametros WHERE NomPar_SisPar ='LetraCuerpo'"
        Dim tabla As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If tabla.Read() Then
            If IsDBNull(tabla.Item("Valor_SisPar")) = False Then retorno = tabla.Item("Valor_SisPar")
        End If
        tabla.Close()
        Return retorno
    End Function

#End Region

End Class
