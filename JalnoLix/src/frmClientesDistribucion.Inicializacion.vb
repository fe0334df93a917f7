' Initialization half of the customer distribution form. Both constructors store a database
' connection, utilities object, employee permissions and a flag. They then build a report
' connection and run InicializarFormulario, which reads settings from the database, resizes and
' colours the form, shows a flag image and picks a string and flags from the main connection
' string. The shared Instance property keeps one form alive and reactivates it on later calls
' instead of creating another. Dispose releases the components container before handing off to the
' base form.
Imports System.IO
Imports System.Data.OleDb
Imports Redimensionar
Imports Utilidades
Imports PermisosEmpleado
Imports ConexionBD

Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from _vieneCaja by the full constructor; the parameterless constructor always leaves it
    ''' False.
    ''' </summary>
    Dim cba6ef4496f057752a9fdc24954797952 As Boolean = False
    Dim c60d242242178b2641d76a9fb31886dfd As PermisosEmpleado.PermisosEmpleado
    Private c977c2c1fdd746ee3efecac75a3da0dd3 As Utilidades1
#Disable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' Default string; InicializarFormulario replaces it according to the connection string, and
    ''' its final else branch sets this same default again.
    ''' </summary>
    Private c8c1b94a2f81da4d352eb92ab2ec758f9 As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8828)
#Enable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' Starts at 11, the same fallback ObtenerTiempoComprobacion returns when its query finds no
    ''' row; overwritten at the start of InicializarFormulario.
    ''' </summary>
    Dim c57120a35211956a40a3d47271ca21f00 As Long = 11
    Dim c1df4a4f2144778afdc24fa406437f446 As Boolean = False
    Dim cff963fbe0dfda06ce4d91812d03d3891 As Boolean = False
    ''' <summary>
    ''' Created by AbroConexionInformes but not opened there, so callers must open it before use.
    ''' </summary>
    Dim c7c674758be26e93c39151a671e758909 As OleDbConnection
    Dim cd2965f9587991264464a2c52eaa7cb7d As Colorear

    ''' <summary>
    ''' Single shared form kept by Instance; nothing in this file sets it back to Nothing.
    ''' </summary>
    Private Shared c4c920c32a0a4236fcca610ec869a74c3 As frmClientesDistribucion

    Private c90c9111b9432d84dfeecaec381e0accb As System.ComponentModel.IContainer
    Dim c8c325b12392febcfa2a4701dd2b933cf As ConexionBD.ConexionBD
    Dim c7bc727e056e11863bcce890bb750c09a As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37602)
    Dim c5f22581ed1d2284c4df9683d766fce69 As Boolean = False
    Dim c0feeb96218b304e252176780741e82aa As String = ""
    ''' <summary>
    ''' Public customer code; -1 unless the constructor is given one, or 1 from the parameterless
    ''' constructor when neither connection-string test matches.
    ''' </summary>
    Public codigo As Long = -1
    Dim c7698ede0cc575f002fd296d119338012 As Boolean = False
    Dim c8fae5794973857677466c151f33ab29c As Boolean = False
    Dim cca78251b68e1f3a461741ab598975ecf As Double = 0
    Dim c7d060a6c5c48d8608202b5ce372fd769 As Integer = 0
    Dim c5af9fda9da2c44a7358ca7219fab5c52 As Integer = -1
    Dim c8aab9570185de1b7b5594cbc5369b24c As Boolean = False
    Dim cf85f61bc2b2be965498e48690886d1c2 As Integer = 0
    Dim c04f5ecabaa35466ff49491cf77b9c214 As Integer = -1
    Dim c690721d48b80976422a33ba24e4a45d8 As Boolean = True

    ''' <summary>
    ''' Fields are assigned first because AbroConexionInformes and InicializarFormulario read the
    ''' connection and utilities objects.
    ''' </summary>
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _vieneCaja As Boolean, Optional _codCliente As Long = -1, Optional _tipo_Venta As String = "")
        c8c325b12392febcfa2a4701dd2b933cf = _bd
        c977c2c1fdd746ee3efecac75a3da0dd3 = _ut
        codigo = _codCliente
        c60d242242178b2641d76a9fb31886dfd = _empleadoAcceso
        cba6ef4496f057752a9fdc24954797952 = _vieneCaja
        c7bc727e056e11863bcce890bb750c09a = _tipo_Venta
        AbroConexionInformes()
        InicializarFormulario()

    End Sub

    ''' <summary>
    ''' Standalone constructor that builds its own connection, utilities and permissions instead of
    ''' receiving them.
    ''' </summary>
    Sub New()
        c8c325b12392febcfa2a4701dd2b933cf = ConexionBD.ConexionBD.AbrirConexion
        c977c2c1fdd746ee3efecac75a3da0dd3 = New Utilidades1(Me.c8c325b12392febcfa2a4701dd2b933cf.conexion, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(9002), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(9023), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(9044), Application.StartupPath)

        c60d242242178b2641d76a9fb31886dfd = New PermisosEmpleado.PermisosEmpleado(TipoDato._AMBOS, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(70975))
        cba6ef4496f057752a9fdc24954797952 = False
        ' Matching is done on the lower-cased connection string, so a test substring only matches
        ' if written in lower case; a hit on either one gives codigo -1, otherwise 1.
        If LCase(Me.c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13224)) Or LCase(Me.c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13233)) Then
            codigo = -1
        Else : codigo = 1
        End If

        AbroConexionInformes()
        InicializarFormulario()
    End Sub

    ''' <summary>
    ''' Only the first call uses the arguments; later calls ignore them, activate the existing form
    ''' and return it unchanged.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _vieneCaja As Boolean, Optional _codCliente As Long = -1, Optional _tipo_Venta As String = "") As frmClientesDistribucion
        Get
            If c4c920c32a0a4236fcca610ec869a74c3 Is Nothing Then
                c4c920c32a0a4236fcca610ec869a74c3 = New frmClientesDistribucion(_bd, _ut, _empleadoAcceso, _vieneCaja, _codCliente, _tipo_Venta)
            Else : c4c920c32a0a4236fcca610ec869a74c3.Activate()
            End If
            Return c4c920c32a0a4236fcca610ec869a74c3
        End Get
    End Property

    ''' <summary>
    ''' Order matters: the check time is read before the other setup, and resizing runs before
    ''' colouring, so Colorear works on the final layout.
    ''' </summary>
    Private Sub InicializarFormulario()

        c57120a35211956a40a3d47271ca21f00 = ObtenerTiempoComprobacion()
        c98ace8eb0e838e49a68d3f51af55b426()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        PonerBandera()

        cd2965f9587991264464a2c52eaa7cb7d = New Colorear(c8c325b12392febcfa2a4701dd2b933cf.conexion, c977c2c1fdd746ee3efecac75a3da0dd3.disco_num, c977c2c1fdd746ee3efecac75a3da0dd3.proc)
        cd2965f9587991264464a2c52eaa7cb7d.ColorearFormulario(Me)
        ' Branches are tried in order and the first match wins. Only the second uses UCase, so its
        ' substring matches only in upper case. The first three branches set
        ' c7698ede0cc575f002fd296d119338012 True, and only the third also sets
        ' cff963fbe0dfda06ce4d91812d03d3891.
        If LCase(Me.c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15258)) Then
            c8c1b94a2f81da4d352eb92ab2ec758f9 = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8915)
            c7698ede0cc575f002fd296d119338012 = True
        ElseIf UCase(Me.c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8944)) Then
            c7698ede0cc575f002fd296d119338012 = True
            c8c1b94a2f81da4d352eb92ab2ec758f9 = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8991)
        ElseIf LCase(Me.c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13224)) Or LCase(Me.c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13233)) Then
            ' This branch also copies one fixed string into two shared members, the second taking
            ' the value just given to the first.
            A.cdfa6ce220bf733151f51ad013eb6a6c3.cdbf850e1aeafe8536fbc760d99945b4d = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15299)
            A.cdfa6ce220bf733151f51ad013eb6a6c3.c1de775eb371a77bce755cdccb83b37ba = A.cdfa6ce220bf733151f51ad013eb6a6c3.cdbf850e1aeafe8536fbc760d99945b4d
            c8c1b94a2f81da4d352eb92ab2ec758f9 = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8915)
            c7698ede0cc575f002fd296d119338012 = True
            cff963fbe0dfda06ce4d91812d03d3891 = True
        Else : c8c1b94a2f81da4d352eb92ab2ec758f9 = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8828)
        End If

        ColorearPanelesLlamada()

    End Sub

    ''' <summary>
    ''' Reads only the first row of the query and returns the named column, implicitly converted to
    ''' Long; with no row the result stays 11. The reader is closed in both cases.
    ''' </summary>
    Private Function ObtenerTiempoComprobacion() As Long
        Dim retorno As Long = 11
        Dim sql As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15316)
        Dim dtr As OleDbDataReader = c8c325b12392febcfa2a4701dd2b933cf.ConsultaBD(sql)
        If dtr.Read Then
            retorno = dtr(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1535))
        End If
        dtr.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' Gives frLlamamos a light green background and frLlamaCliente white, marking the first panel
    ''' as highlighted.
    ''' </summary>
    Private Sub ColorearPanelesLlamada()
        frLlamamos.BackColor = Color.FromArgb(192, 255, 192)
        frLlamaCliente.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' The connection string is a fixed prefix, the application's startup folder and a fixed
    ''' suffix, so the report database is found relative to the executable.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim _StringConexion As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15484) + System.Windows.Forms.Application.StartupPath _
            + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15577)
        c7c674758be26e93c39151a671e758909 = New OleDb.OleDbConnection(_StringConexion)
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets any failure in the query, the column lookup or the image load be
    ''' skipped, leaving the flag hidden instead of stopping initialization.
    ''' </summary>
    Private Sub PonerBandera()
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim sql As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15608)
        ' The customer filter is appended only when idCliente is above -1, and the store filter
        ' only inside it. For example, idCliente 5 with tienda -1 appends just the customer
        ' clause.
        If c8c325b12392febcfa2a4701dd2b933cf.idCliente > -1 Then
            sql &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15665) & c8c325b12392febcfa2a4701dd2b933cf.idCliente
            If c8c325b12392febcfa2a4701dd2b933cf.tienda > -1 Then
                sql &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15700) & c8c325b12392febcfa2a4701dd2b933cf.tienda
            End If
        End If
        Dim lector As OleDbDataReader = c8c325b12392febcfa2a4701dd2b933cf.ConsultaBD(sql)
        If lector.Read Then
            ' The path is the startup folder, a fixed sub-path and the file name from the first
            ' row; the image is loaded and shown only when that file exists.
            If File.Exists(Application.StartupPath + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15725) & lector(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15758))) Then
                Bandera.Load(Application.StartupPath + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15725) & lector(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15758)))
                Bandera.Visible = True
            End If

        End If
        lector.Close()
        On Error GoTo 0
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso c90c9111b9432d84dfeecaec381e0accb IsNot Nothing Then
                c90c9111b9432d84dfeecaec381e0accb.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
