' Assembles e-mail text by joining caller values (names, job title, subject, body) with class
' members such as CompanyName, GetDefaultValue, Separator and Suffix into one string per message.
' The body builders convert line feeds so plain text keeps its breaks inside HTML. The two status
' builders call SelectTemplate, then overwrite the shared Address field, which their result also
' embeds, so Address holds the value from the latest status call. ToggleWaitForm shows or closes a
' wait form kept in _waitForm.
Imports System.Net.Mail
Imports System.Windows.Forms
Imports ConexionBD
Imports System.ServiceModel
Imports Redimensionar
Imports Utilidades
Imports Comprobaciones
Imports ServicioCorreos.WSiMployView

Partial Public Class EnviarCorreo

#Region "Generadores de textos predeterminados para e-mail"

    Private Function BuildEmailMessage(ByVal cuerpoMede As String, ByVal nombreUsu As String, ByVal cabecera As String, ByVal puestoUsu As String, ByVal asunto As String) As String
        Dim htmlDevo As String = ""
        ' Only line feeds are converted: "a" & Chr(10) & "b" becomes "a<br/>b", while a CR LF pair
        ' leaves the carriage return before the <br/>.
        cuerpoMede = cuerpoMede.Replace("" + Chr(10), "<br/>")

        ' nombreUsu is inserted twice, and CompanyName appears both before the user data and after
        ' the body.
        htmlDevo = "" + cabecera + "" + CompanyName + "" + nombreUsu + "" + puestoUsu + "" + nombreUsu + "" + asunto + "" + cuerpoMede + "" + CompanyName + ""

        Return htmlDevo

    End Function

    Private Sub ToggleWaitForm(ByVal cambiarEspera As Boolean)
        If (cambiarEspera) Then
            ' Each True call creates a new form and replaces the reference, so a later False
            ' closes only the latest one.
            _waitForm = New frmEspera("")
            _waitForm.Show()
        Else
            ' Relies on an earlier True call having set _waitForm.
            _waitForm.Cerrar()
        End If
    End Sub

    Private Function BuildEmailBody(ByVal cuerpoMede As String, ByVal nombreUsu As String, ByVal titulo As String, ByVal puestoUsu As String, ByVal asunto As String) As String
        Dim htmlDevo As String = ""
        cuerpoMede = cuerpoMede.Replace("" + Chr(10), "<br/>")

        ' Unlike BuildEmailMessage, the name comes before CompanyName here, and GetDefaultValue is
        ' appended at the end.
        htmlDevo = "" + titulo + "" + nombreUsu + "" + CompanyName + "" + puestoUsu + "" + nombreUsu + "" + asunto + "" + cuerpoMede + "" + CompanyName + "" & GetDefaultValue() & "" & "" & ""

        Return htmlDevo
    End Function

    Private Function BuildEmailCopyMessage(ByVal cuerpoMede As String, ByVal nombreUsu As String, ByVal titulo As String, ByVal puestoUsu As String, ByVal asunto As String) As String
        Dim htmlDevo As String = ""
        cuerpoMede = cuerpoMede.Replace("" + Chr(10), "<br/>")

        ' Yields the same text as BuildEmailBody for the same arguments.
        htmlDevo = "" + titulo + "" + nombreUsu + "" + CompanyName + "" + puestoUsu + "" + nombreUsu + "" + asunto + "" + cuerpoMede + "" + CompanyName + "" & GetDefaultValue() & "" & "" & ""

        Return htmlDevo
    End Function

    Private Function BuildStatusMessage(ByVal idPlantilla As Long, ByVal nombre As String, ByVal descripcion As String) As String
        ' SelectTemplate runs before Address is built, and Address is read back into the result
        ' below.
        SelectTemplate(idPlantilla)
        Address = "" + nombre + "" + descripcion + "" + Separator + "" + Suffix
        Dim htmlDevo As String = ""

        htmlDevo = "" + nombre + "" + descripcion + "" + nombre + "" + Address + "" & GetDefaultValue() & "" & "" & ""

        Return htmlDevo
    End Function

    Private Function BuildDetailedStatusMessage(ByVal idPlantilla As Long, ByVal nombre As String, ByVal descripcion As String, ByVal dato1 As String, ByVal dato2 As String, ByVal cuerpoMede As String) As String
        SelectTemplate(idPlantilla)
        ' Address carries dato1, dato2 and the body instead of Suffix, and the body keeps its raw
        ' line feeds.
        Address = "" + nombre + "" + descripcion + "" + Separator + "" + dato1 + "" + dato2 + "" + cuerpoMede
        Dim htmlDevo As String = ""

        htmlDevo = "" + nombre + "" + descripcion + "" + nombre + "" + Address + "" & GetDefaultValue() & "" & "" & ""

        Return htmlDevo
    End Function

    Private Function BuildSubjectLine(ByVal titulo As String, ByVal valor As String, ByVal detalle As String) As String
        Dim htmlDevo As String = ""

        htmlDevo = "" + titulo + "" + valor + "" + detalle + "" & GetDefaultValue() & "" & "" & ""

        Return htmlDevo
    End Function

    Private Function BuildConditionalLine(ByVal titulo As String, ByVal valor As String, ByVal detalle As String) As String
        Dim htmlDevo As String = ""
        Dim textoOpcion As String = ""
        If valor.Contains("") Or detalle.Contains("") Then textoOpcion = ""

        ' detalle is placed twice, before and after textoOpcion.
        htmlDevo = "" + titulo + "" + valor + "" + detalle + "" + textoOpcion + "" + detalle + "" & GetDefaultValue() & "" & "" & ""

        Return htmlDevo
    End Function

    Private Function BuildSimpleLine(ByVal titulo As String, ByVal valor As String, ByVal detalle As String) As String
        Dim htmlDevo As String = ""

        ' Yields the same text as BuildSubjectLine for the same arguments.
        htmlDevo = "" + titulo + "" + valor + "" + detalle + "" & GetDefaultValue() & "" & "" & ""

        Return htmlDevo
    End Function

#End Region

End Class
