Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

  'Atributos de la clase
  Dim _profileCode As Integer = NumericConstants.GetValue(12912)
  Dim _licenseCode As String = StringTable.ReadEncodedString(14490)
  Dim _lastMessage As String = ""
  Dim _daysRemaining As Long = NumericConstants.GetValue(12916)
  Dim _bannerText2 As String = ""
  Dim _bannerText As String = ""


  Public Sub New(ByVal con As OleDbConnection)
        ' Llamada necesaria para el diseñador.
    InitializeComponent()

    'Redimensionamiento y Coloreo del formulario
    Dim TamMenu As Size

    CargarDatosTipoPrograma()

    Dim Licencia As New LicenseManager(StringTable.ReadEncodedString(2683), con, StartupModule.ProductCode, StartupModule.ProcessorId)
    Licencia.ValidateLicense()

    'Guardamos el tamaño actual del menu
    TamMenu = cmdNivelesAcceso.Size

    'Se asignan el tamaño y la posición al formulario principal
    Dim Cambiar As New Redimensionar.Redimensionar
    Dim Colorear_Formulario As New Redimensionar.Colorear(con, StartupModule.ProductCode, StartupModule.ProcessorId)

    Colorear_Formulario.ColorearFormulario(Me)
    'le pasamos el ancho y alto actuales del formulario y el alto de la pantalla

    Cambiar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

    '---se carga el tamaño del menu original por defecto
    cmdNivelesAcceso.Size = TamMenu
    '----------------------------------------------


    ' Se carga el formulario con los parámetros del programa
    CargarParametros()


  End Sub

  Public Sub CargarDatosTipoPrograma()

        Dim li_ValorTexto As String = ct_SolverFacturas.Text


        Dim statement As New OleDbCommand(StringTable.ReadEncodedString(8010), StartupModule.Connection)
        Dim rs As OleDbDataReader
        rs = statement.ExecuteReader()

        If rs.Read() Then
            'Comprobamos que la longitud de la clave definida es la misma, en caso de ser distinta no la actualizamos
            If rs(StringTable.ReadEncodedString(8065)).ToString.Length = NumericConstants.GetValue(7832) Then
                statement = New OleDbCommand(StringTable.ReadEncodedString(8078) + Replace(li_ValorTexto, StringTable.ReadEncodedString(65), StringTable.ReadEncodedString(8214), NumericConstants.GetValue(7836), NumericConstants.GetValue(7840), CType(NumericConstants.GetValue(7844), CompareMethod)) + StringTable.ReadEncodedString(65), StartupModule.Connection)
                Dim intNumReg As Integer = statement.ExecuteNonQuery()
                statement.Dispose()
            End If
        End If

        rs.Close()
        statement.Dispose()


    End Sub



End Class
End Namespace
