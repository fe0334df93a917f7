Imports System.Data.OleDb

''' <summary>
''' The members that the support screen's code calls and no file holds: the shared instance the main
''' menu opens, the start of the form, the send button's handler, the key the user's queries are
''' kept under and the data that identify who asks.
''' </summary>
Partial Public Class frmPrincipal

    ''' <summary>One screen at a time, for this connection and this machine's disk and processor codes.</summary>
    Public Shared Function Instance(ByVal _conexion As OleDbConnection, ByVal disco As String, ByVal proc As String) As frmPrincipal
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New frmPrincipal(_conexion, disco, proc)
        End If
        Return _instance
    End Function

    Private Sub lanzarPrincipal()
        InitializeComponent()
        _colorScheme = New Redimensionar.Colorear(_connection, _diskName, _procedureName)
        _colorScheme.ColorearFormulario(Me)
    End Sub

    Private Async Sub cmdEnviar_Pulsado(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        Await cmdEnviar_Click(sender, e)
    End Sub

    ''' <summary>The user's queries are kept under the e-mail written.</summary>
    Private Function GetKeyword() As String
        Return txtEmail.Text
    End Function

    ''' <summary>Who asks: the company of the program's settings and the telephone written.</summary>
    Private Function TraerDatosPersonales() As String
        Dim empresa As String = ""
        Dim dt As DataTable = _dataAccess.ConsultaBD_DataTable("SELECT NombreBD FROM configuracion")
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("NombreBD")) Then empresa = dt.Rows(0)("NombreBD")
        If empresa.Trim.Length = 0 Then Return ""
        Return (empresa & " " & txtTelefono.Text).Trim
    End Function

End Class

''' <summary>One of the user's queries as the support service lists them.</summary>
Public Class AttendanceRecord
    Public Property Id As Long
    Public Property UserId As Integer
    Public Property Name As String
    Public Property Status As String
    Public Property DateText As String
    Public Property TimeText As String
    Public Property QueryText As String
    Public Property ResponseText As String

    ''' <summary>The query's number for the user, as the list shows it.</summary>
    Public ReadOnly Property QueryNumber As Integer
        Get
            Return UserId
        End Get
    End Property
    Public ReadOnly Property QueryDate As String
        Get
            Return DateText
        End Get
    End Property
    Public ReadOnly Property QueryTime As String
        Get
            Return TimeText
        End Get
    End Property
End Class
