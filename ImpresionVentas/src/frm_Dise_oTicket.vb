' These Imports only shorten type names; the VB6 compatibility namespace from PowerPacks brings
' its printing types into scope alongside System.Drawing.Printing, so an unqualified name found in
' both would be ambiguous and need full qualification.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_DiseñoTicket
    Inherits System.Windows.Forms.Form

    'para dimensionar los controles
    Dim col As Redimensionar.Colorear

    'para usar como siempre esta libreria
    Dim _utilities As Utilidades.Utilidades1

    'identificador del disco duro y procesador
    Dim disco_num As String
    ''' <summary>
    ''' The processor string is kept separately from the disk number, and both are Nothing until
    ''' assigned.
    ''' </summary>
    Dim procesador As String
    '
    Dim anchoOrigen As Double
    ''' <summary>
    ''' Width and height are kept as Double so fractional sizes are not rounded.
    ''' </summary>
    Dim altoOrigen As Double
    '
    Dim idioma As String

    'declaramos el nombre del terminal
    Dim Idterminal As String

    'identificar al tipo de programa
    Dim tipo_programa As String

    ''' <summary>
    ''' Color is a structure, so this field starts as Color.Empty rather than Nothing until it is
    ''' set.
    ''' </summary>
    Dim colorMarcoBoton As System.Drawing.Color

    ''' <summary>
    ''' Like the button border colour, this starts as Color.Empty until assigned.
    ''' </summary>
    Dim colorletralabel As System.Drawing.Color

    ''' <summary>
    ''' Being Shared, this single reference is common to every instance of the form rather than held
    ''' per object.
    ''' </summary>
    Private Shared singleInstance As frm_DiseñoTicket

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields let methods in any part of this partial class attach handlers with Handles
    ''' clauses, and Friend makes the controls reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarCaracteres As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdImpCaracteres As System.Windows.Forms.Button
    Friend WithEvents cmdGuardarDiseño As System.Windows.Forms.Button
    Friend WithEvents cmdPredefinido As System.Windows.Forms.Button
    Friend WithEvents cmdMenos As System.Windows.Forms.Button
    Friend WithEvents cmdMas As System.Windows.Forms.Button
    Friend WithEvents lblNumLineas As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdPrueba As System.Windows.Forms.Button
    Friend WithEvents lbl_datos_20 As System.Windows.Forms.TextBox
    Friend WithEvents frGrabado As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Declaring the timer WithEvents lets a Handles clause receive its Tick event.
    ''' </summary>
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents txtCaracteres As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declaring the PrintDocument WithEvents lets Handles clauses receive its PrintPage and
    ''' related events.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents chkCodBarras As System.Windows.Forms.CheckBox
    Friend WithEvents frAvisoImpresora As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV2 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lbl_datos_21 As System.Windows.Forms.TextBox
    Friend WithEvents ct_datos_18 As System.Windows.Forms.TextBox
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents chkMostrarPUnit As CheckBox

    ''' <summary>
    ''' This Integer starts at zero until it is assigned.
    ''' </summary>
    Dim NumDecimales As Integer

    ''' <summary>
    ''' This String starts as Nothing, not an empty string, until it is assigned.
    ''' </summary>
    Dim textoImpresion As String

    ''' <summary>
    ''' This reference is Nothing until it is assigned, so using a member of it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Dim bd As ConexionBD.ConexionBD

    ''' <summary>
    ''' This reference is also Nothing until it is assigned.
    ''' </summary>
    Dim imp As Imprimir


    Dim fuente As Drawing.Font

End Class
