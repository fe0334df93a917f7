Imports System.Management
Imports ThoughtWorks.QRCode.Codec

Namespace Inicio
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

End Class
End Namespace
