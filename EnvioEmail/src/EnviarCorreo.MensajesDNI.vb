' Compiled only when neither XLINGUA nor XLINGUA2 is defined, this part of EnviarCorreo builds the
' plain text of a mail body from a recipient address, a name and a DNI. Each builder fills a
' string array, alternating fixed text fragments with the arguments, and joins it with
' String.Concat. GetSignature and the same three closing fragments are then appended, so all
' variants share one ending.
#If Not (XLINGUA Or XLINGUA2) Then
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Image
Imports App.Mailing
Partial Public Class EnviarCorreo

#Region "Enviar Correos"


    ''' <summary>
    ''' Order of the slots decides the body text: fragment, Correo, fragment, Nombre, fragment, DNI,
    ''' fragment.
    ''' </summary>
    Private Function BuildMessageText(ByVal Correo As String, ByVal Nombre As String, ByVal DNI As String) As String
        Dim p() As String = ArrayFactory.Create(ConstantResolver.Resolve(1864))
        p(ConstantResolver.Resolve(1868)) = Literals.Get(58786)
        p(ConstantResolver.Resolve(1872)) = Correo
        p(ConstantResolver.Resolve(1876)) = Literals.Get(59664)
        p(ConstantResolver.Resolve(1880)) = Nombre
        p(ConstantResolver.Resolve(1884)) = Literals.Get(60056)
        p(ConstantResolver.Resolve(1888)) = DNI
        p(ConstantResolver.Resolve(1892)) = Literals.Get(62790)
        ' String.Concat treats Nothing elements as empty, so a missing argument leaves a gap
        ' instead of failing here.
        Return String.Concat(p) & GetSignature() & Literals.Get(43835) & Literals.Get(43862) & Literals.Get(43877)
    End Function

    Private Function BuildMessageTextWithPriority(ByVal Correo As String, ByVal Nombre As String, ByVal DNI As String) As String
        Dim firma As String = Literals.Get(62905)
        ' Or does not short-circuit, so both Contains calls always run and a Nothing Nombre or DNI
        ' throws NullReferenceException.
        If Nombre.Contains(Literals.Get(63349)) Or DNI.Contains(Literals.Get(63356)) Then firma = Literals.Get(63363)
        Dim p() As String = ArrayFactory.Create(ConstantResolver.Resolve(1896))
        p(ConstantResolver.Resolve(1900)) = Literals.Get(64041)
        p(ConstantResolver.Resolve(1904)) = Correo
        p(ConstantResolver.Resolve(1908)) = Literals.Get(64965)
        p(ConstantResolver.Resolve(1912)) = Nombre
        p(ConstantResolver.Resolve(1916)) = Literals.Get(65213)
        p(ConstantResolver.Resolve(1920)) = DNI
        p(ConstantResolver.Resolve(1924)) = Literals.Get(65459)
        p(ConstantResolver.Resolve(1928)) = firma
        p(ConstantResolver.Resolve(1932)) = Literals.Get(65747)
        ' DNI appears twice in this variant, once before and once after the chosen firma fragment.
        p(ConstantResolver.Resolve(1936)) = DNI
        p(ConstantResolver.Resolve(1940)) = Literals.Get(62790)
        Return String.Concat(p) & GetSignature() & Literals.Get(43835) & Literals.Get(43862) & Literals.Get(43877)
    End Function

    ''' <summary>
    ''' Same layout as BuildMessageText, with its own opening and in-between fragments.
    ''' </summary>
    Private Function BuildMessageTextAlt(ByVal Correo As String, ByVal Nombre As String, ByVal DNI As String) As String
        Dim p() As String = ArrayFactory.Create(ConstantResolver.Resolve(1944))
        p(ConstantResolver.Resolve(1948)) = Literals.Get(66177)
        p(ConstantResolver.Resolve(1952)) = Correo
        p(ConstantResolver.Resolve(1956)) = Literals.Get(67083)
        p(ConstantResolver.Resolve(1960)) = Nombre
        p(ConstantResolver.Resolve(1964)) = Literals.Get(67329)
        p(ConstantResolver.Resolve(1968)) = DNI
        p(ConstantResolver.Resolve(1972)) = Literals.Get(62790)
        Return String.Concat(p) & GetSignature() & Literals.Get(43835) & Literals.Get(43862) & Literals.Get(43877)
    End Function

#End Region

End Class
#End If
