' Builds the HTML signature text for an outgoing mail by filling a string array with a prefix, the
' name, the signature text, a rights notice, the phone and the address, separated by pipes, then
' joining it and appending GetSignature's output.
Imports System.IO.Ports
Imports System.Data
Imports ConexionBD.conectaBD
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing

Imports Utilidades


Imports System.Text
Imports System.Net.Mail

Imports System.Security

Imports System.Threading.Thread

Imports App.Mailing


Partial Public Class EnviarCorreo

#Region "DATOS firma"

    Private Function firmaCorreo(firmaCorr As String, nombreCorr As String, telefonoCorr As String, correoCorr As String) As String

        ' A name longer than the resolved threshold gets a literal prefix first.
        If (nombreCorr.Length > ConstantResolver.Resolve(2392)) Then
            nombreCorr = Literals.GetString(89215) + nombreCorr
        End If

        ' String.Concat joins the slots in index order, so the resolved indexes set the output
        ' order.
        Dim elementosFirma() As String = ArrayFactory.CreateStringArray(ConstantResolver.Resolve(2396))
        elementosFirma(ConstantResolver.Resolve(2400)) = Literals.GetString(89256)
        elementosFirma(ConstantResolver.Resolve(2404)) = nombreCorr
        elementosFirma(ConstantResolver.Resolve(2408)) = " | "
        elementosFirma(ConstantResolver.Resolve(2412)) = firmaCorr
        elementosFirma(ConstantResolver.Resolve(2416)) = " © Todos los derechos reservados " + " | "
        elementosFirma(ConstantResolver.Resolve(2420)) = telefonoCorr
        elementosFirma(ConstantResolver.Resolve(2424)) = " | "
        elementosFirma(ConstantResolver.Resolve(2428)) = correoCorr
        elementosFirma(ConstantResolver.Resolve(2432)) = "<br />"


        ' Three trailing line breaks add blank space after the signature.
        Return String.Concat(elementosFirma) & GetSignature() & "<br />" & "<br />" & "<br />"

    End Function

#End Region


End Class
