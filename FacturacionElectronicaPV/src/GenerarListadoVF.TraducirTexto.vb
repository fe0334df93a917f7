' Returns the translation of a Spanish text from TEXTOS_TRADUCIDOS, or the text itself when no
' usable translation exists. A text with no matching row is inserted as a new row holding only an
' ID and the Spanish text.
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient


Partial Public Class GenerarListadoVF

    Private conexionBDRemota As ConexionNet


    Public Function traducirTexto(ByVal bd As ConexionNet, ByVal origen As String) As String
        Dim destino As String = origen
        ' Single quotes are doubled so a text like l'hora stays inside the SQL literal.
        Dim dataReader As Data.DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM TEXTOS_TRADUCIDOS WHERE ESPAÑOL='" & Replace(origen, "'", "''") & "'")
        If dataReader.Read() Then
            If Not IsDBNull(dataReader("TRADUCCION1")) Then
                ' A null or empty TRADUCCION1 leaves destino as the original text.
                If dataReader("TRADUCCION1").ToString.Length > 0 Then destino = dataReader("TRADUCCION1").ToString
            End If
        Else
            traducirTextoAdd(bd, origen)
        End If
        dataReader.Close()
        Return destino

    End Function

    Private Sub traducirTextoAdd(ByVal conexionBDRemota As ConexionNet, ByVal textoOriginal As String)
        Dim id As Long = 1
        Dim dataReader As Data.DataTableReader = conexionBDRemota.ConsultaBD_DataTableReader("SELECT MAX(ID) AS ID FROM TEXTOS_TRADUCIDOS")
        If dataReader.Read() Then
            ' If the table is empty, MAX returns null, which becomes 0, so the first ID is 1; a
            ' maximum of 41 gives 42.
            id = (IIf(IsDBNull(dataReader("ID")), 0, dataReader("ID"))) + 1
        End If
        dataReader.Close()

        conexionBDRemota.GrabacionBD("INSERT INTO TEXTOS_TRADUCIDOS (ID,ESPAÑOL) VALUES(" & id & ",'" & Replace(textoOriginal, "'", "''") & "')")

    End Sub

End Class
