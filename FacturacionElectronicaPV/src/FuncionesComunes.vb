' Module-level state for electronic invoicing: activation flags, certificate names and passwords,
' and issuer details for TicketBai and VeriFactu, all shared program-wide as members of a Public
' Module.
Imports System.Windows
Imports ComunicacionAlvatec.CalvatoServ
Imports ComunicacionAlvatec.CalvatoServFirma
Imports ComunicacionAlvatec.CalvatoVeriFactuServ
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports FirmaXadesNet.Utils
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Net.Http
Imports System.Security.Cryptography.Xml
Imports System
Imports System.Net.Http.Headers

Partial Public Module FuncionesComunes
    Public ventaTipoBoleta As Boolean
#Region "Varialbales comunes TicketBai"

    Public TicketbaiActivado As Boolean = False
    ''' <summary>
    ''' Each name in this declaration has its own initializer, so both the password and the
    ''' certificate name start empty.
    ''' </summary>
    Public claveCertificadoTicketbai As String = "", NombrecertificadoTicketbai As String = ""

    Public RazonTicketbai As String = "", DirTicketbai As String = "", dniTicketbai As String = "", ProvinciaTicketbai As String = "", CiudadTicketbai As String = "", tlfTicketbai As String = ""
    Public serieLocal As String = ""
    Public MostrarBotonTicketBai As Boolean = False
    ''' <summary>
    ''' Both invoice numbers start at -1, below any non-negative number.
    ''' </summary>
    Public numFactRectificativa As Long = -1, numFactRectificativaTemp As Long = -1
    Public claveCertificadoCR As String = "", NombrecertificadoCR As String = ""
    ''' <summary>
    ''' Unlike the activation flags, this defaults to True.
    ''' </summary>
    Public Dim licenciaActiva As Boolean = True
#End Region
#Region "Varialbales comunes VeriFactu"

    Public VeriFactuActivado As Boolean = False
    Public claveCertificadoVeriFactu As String = "", NombrecertificadoVeriFactu As String = ""

    ''' <summary>
    ''' These mirror the TicketBai issuer fields but are separate variables, so each system can hold
    ''' different values.
    ''' </summary>
    Public RazonVeriFactu As String = "", DirVeriFactu As String = "", dniVeriFactu As String = "", ProvinciaVeriFactu As String = "", CiudadVeriFactu As String = "", tlfVeriFactu As String = ""
    Public serieLocalVeriFactu As String = ""
    Public MostrarBotonVeriFactu As Boolean = False

#End Region

End Module
