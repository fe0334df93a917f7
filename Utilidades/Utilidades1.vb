Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Datos del equipo y de su licencia. Se crea con la conexión, el número de disco, el procesador,
''' el terminal (o tipo de programa) y la carpeta del programa; lee la licencia que el programa
''' guarda para ese disco y procesador en la tabla LICENCIAS (una fila por clave de registro) y los
''' límites de elementos de LIMITE_ELEMENTOS. Sin fila guardada no hay licencia: tipo 0, fechas
''' Date.MinValue.
''' </summary>
Public Class Utilidades1

    ''' <summary>Tipos de licencia que devuelve ObtenerTipoLic (0: sin licencia válida).</summary>
    Public Enum eTipoLicencia
        Gratuita = 0
        LimitadaPorTiempo = 1
        LimitadaPorSucursales = 2
        LimitadaPorTPV = 3
        LimitadaPorNumero = 4
        LimitadaPorUsuarios = 5
        LimitadaPorAlquiler = 6
    End Enum

    Public Enum Licencias
        ''' <summary>Sin licencia en vigor: el programa trabaja en modo caducado.</summary>
        modoCaducado = 0
    End Enum

    Public disco_num As String
    Public proc As String
    Public procAzure As String = ""
    Public terminal As String
    Public tipo_programa As String = ""
    Public cod_tipo_programa As Integer = -1
    Public NumId As String = ""
    ' Principio de los filtros por cliente y tienda que se añaden a una consulta.
    Public vb_IdCliente As String = "IDCLIENTE = "
    Public vb_Tienda As String = "TIENDA = "
    ' Textos de los vales de la oferta de reactivación (032), que el programa oculta: valor vacío.
    Public msg_RacoCupoAct30 As String = ""
    Public msg_RacoCupoAct50 As String = ""

    Private conexion As OleDbConnection
    Private rutaPrograma As String

    Public Sub New(ByVal _conexion As OleDbConnection, ByVal _disco As String, ByVal _proc As String, ByVal _terminal As String, ByVal _ruta As String)
        conexion = _conexion
        disco_num = _disco
        proc = _proc
        terminal = _terminal
        rutaPrograma = _ruta
    End Sub

#Region "Licencia"

    ''' <summary>El tipo de la licencia registrada para este equipo, o 0 si no hay ninguna.</summary>
    Public Function ObtenerTipoLic() As Integer
        Dim valor As Object = LeerLicencia("TIPO_LICENCIA", True)
        If valor Is Nothing Then Return eTipoLicencia.Gratuita
        Return CInt(valor)
    End Function

    ''' <summary>La fecha en que caduca la licencia registrada, o Date.MinValue si no hay ninguna.</summary>
    Public Function ObtenerFechaCaducidad() As Date
        Dim valor As Object = LeerLicencia("FECHA_CADUCIDAD", True)
        If valor Is Nothing Then Return Date.MinValue
        Return CDate(valor)
    End Function

    ''' <summary>Cierto si hay una licencia registrada de ese tipo con fecha de caducidad no pasada.</summary>
    Public Function ComprobarFechas(ByVal tipo As Integer) As Boolean
        Using cmd As New OleDbCommand("SELECT FECHA_CADUCIDAD FROM LICENCIAS WHERE DISCO = ? AND PROCESADOR = ? AND REGISTRADO <> 0 AND TIPO_LICENCIA = ?", conexion)
            cmd.Parameters.AddWithValue("?", disco_num)
            cmd.Parameters.AddWithValue("?", proc)
            cmd.Parameters.AddWithValue("?", tipo)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                While dr.Read()
                    If Not IsDBNull(dr(0)) AndAlso CDate(dr(0)).Date >= Date.Today Then Return True
                End While
            End Using
        End Using
        Return False
    End Function

    ''' <summary>Cierto con una licencia completa: registrada, de un tipo distinto de 0 y sin caducar.</summary>
    Public ReadOnly Property licCompleta As Boolean
        Get
            Dim tipo As Integer = ObtenerTipoLic()
            Return tipo <> eTipoLicencia.Gratuita AndAlso ComprobarFechas(tipo)
        End Get
    End Property

    ''' <summary>Fecha de instalación del programa en este equipo, o Date.MinValue si no está guardada.</summary>
    Public Function obtenerF_Instalacion() As Date
        Dim valor As Object = LeerLicencia("FECHA_INSTALACION", False)
        If valor Is Nothing Then Return Date.MinValue
        Return CDate(valor)
    End Function

    Public Function ObtenerEmpeceComo() As Boolean
        Dim valor As Object = LeerLicencia("EMPECE_COMO", False)
        Return valor IsNot Nothing AndAlso CBool(valor)
    End Function

    ''' <summary>Estado, tipo y caducidad de la licencia según el servicio de licencias (guardados en LICENCIAS).</summary>
    Public ReadOnly Property EstadoAz As Integer
        Get
            Dim valor As Object = LeerLicencia("ESTADO_AZ", False)
            Return If(valor Is Nothing, 0, CInt(valor))
        End Get
    End Property

    Public ReadOnly Property TipoLicAz As Integer
        Get
            Dim valor As Object = LeerLicencia("TIPO_LIC_AZ", False)
            Return If(valor Is Nothing, 0, CInt(valor))
        End Get
    End Property

    Public ReadOnly Property fCadAz As Date
        Get
            Dim valor As Object = LeerLicencia("FECHA_CAD_AZ", False)
            Return If(valor Is Nothing, Date.MinValue, CDate(valor))
        End Get
    End Property

    ''' <summary>El contador guardado con esa clave para este equipo (0 si no hay).</summary>
    Public Function numeroActual(ByVal clave As String) As Integer
        Dim valor As Object = LeerLicencia("NUMERO", False, clave)
        If valor Is Nothing Then Return 0
        Return CInt(valor)
    End Function

    ''' <summary>Repara la fila del terminal con esa clave: la crea si falta y cuenta la reparación.</summary>
    Public Sub RepararDatosTerminal(ByVal clave As String)
        If Ejecutar("UPDATE LICENCIAS SET NUMERO = NUMERO + 1 WHERE DISCO = ? AND PROCESADOR = ? AND CLAVE = ?", disco_num, proc, clave) = 0 Then
            Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, NUMERO, REGISTRADO) VALUES (?, ?, ?, 1, 0)", disco_num, proc, clave)
        End If
    End Sub

    ''' <summary>Guarda el registro ya comprobado por quien llama: serie y código bajo esa clave.</summary>
    Public Sub RegOk(ByVal serie As String, ByVal clave As String, ByVal codigo As String)
        If Ejecutar("UPDATE LICENCIAS SET SERIE = ?, CODIGO = ?, REGISTRADO = -1, FECHA_REGISTRO = ? WHERE DISCO = ? AND PROCESADOR = ? AND CLAVE = ?",
                    serie, codigo, Date.Now, disco_num, proc, clave) = 0 Then
            Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, SERIE, CODIGO, REGISTRADO, FECHA_REGISTRO, NUMERO) VALUES (?, ?, ?, ?, ?, -1, ?, 0)",
                     disco_num, proc, clave, serie, codigo, Date.Now)
        End If
    End Sub

    ''' <summary>Deja constancia del registro en el registro de Windows del usuario.</summary>
    Public Sub RegOkWin()
        Using claveWin As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & Application.ProductName)
            claveWin.SetValue("Registro", disco_num & proc)
        End Using
    End Sub

    ''' <summary>Guarda el motivo como aviso pendiente en Aviso_Actual.</summary>
    Public Sub GuardarMotivo(ByVal motivo As String)
        Ejecutar("INSERT INTO Aviso_Actual (motivo, estado, fecha, disco, proc) VALUES (?, 0, ?, ?, ?)", motivo, Date.Now, disco_num, proc)
    End Sub

    ''' <summary>Comprobación de que el objeto se creó para este equipo y programa: día, disco y terminal.</summary>
    Public Function GoTo10() As String
        Return Date.Now.Day & disco_num & Left(terminal, 3)
    End Function

    ''' <summary>La fecha que lleva el texto, o Date.MinValue si no es una fecha.</summary>
    Public Function ObtenerFecha(ByVal texto As String) As Date
        Dim fecha As Date
        If Date.TryParse(texto, fecha) Then Return fecha
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' Las cifras de licencia que corresponden a un número de registro (028 frm_Registro.ValidarLic). Su cálculo
    ''' no está en el programa y no se escribe (no se hace clave): devuelve el valor vacío y no concede nada.
    ''' </summary>
    Public Function Cifras(ByVal numero As String, ByVal completo As Boolean) As String
        Return ""
    End Function

    ''' <summary>Cifra el texto desplazando cada carácter por el de la clave que le corresponde.</summary>
    Public Function Crypt(ByVal texto As String, ByVal clave As String) As String
        If String.IsNullOrEmpty(clave) OrElse String.IsNullOrEmpty(texto) Then Return texto
        Dim resultado As New System.Text.StringBuilder(texto.Length)
        For i As Integer = 0 To texto.Length - 1
            resultado.Append(ChrW((AscW(texto(i)) + AscW(clave(i Mod clave.Length))) And &HFFFF))
        Next
        Return resultado.ToString()
    End Function

#End Region

#Region "Límites"

    ''' <summary>
    ''' Cierto si la tabla ya tiene los elementos que permite la licencia. Solo limitan las licencias
    ''' gratuita y limitada por número (o caducadas); el máximo de cada tabla está en LIMITE_ELEMENTOS.
    ''' </summary>
    Public Function ComprobarLimiteItems(ByVal tabla As String) As Boolean
        Dim tipo As Integer = ObtenerTipoLic()
        If tipo <> eTipoLicencia.Gratuita And tipo <> eTipoLicencia.LimitadaPorNumero AndAlso ComprobarFechas(tipo) Then Return False
        Dim maximo As Object = Escalar("SELECT MAXIMO FROM LIMITE_ELEMENTOS WHERE TABLA = ?", tabla)
        If maximo Is Nothing OrElse IsDBNull(maximo) Then Return False
        Try
            Return CLng(Escalar("SELECT COUNT(*) FROM [" & tabla & "]")) >= CLng(maximo)
        Catch ex As Exception
            ' Sin poder contar no se deja pasar.
            Return True
        End Try
    End Function

    ''' <summary>Cierto si se puede guardar un documento de ese tipo con esa fecha: no se ha llegado al límite y la licencia no ha caducado en esa fecha.</summary>
    Public Function ComprobarLimiteItems(ByVal documento As String, ByVal fecha As Date) As Boolean
        If ComprobarLimiteItems(documento) Then Return False
        Dim caducidad As Object = LeerLicencia("FECHA_CADUCIDAD", True)
        Return caducidad Is Nothing OrElse fecha.Date <= CDate(caducidad).Date
    End Function

#End Region

#Region "Varios"

    ''' <summary>Crea (o vacía) el archivo; falso si no se pudo.</summary>
    Public Function crearArchivo(ByVal ruta As String) As Boolean
        Try
            File.Create(ruta).Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>El valor del campo en la primera fila de la tabla que cumple la condición ("" si no hay).</summary>
    Public Function devolverValorCampoTabla(ByVal bd As Object, ByVal tabla As String, ByVal campo As String, ByVal condicion As String) As Object
        Dim sql As String = "SELECT " & campo & " FROM " & tabla
        If condicion <> "" Then sql &= " WHERE " & condicion
        Dim valor As Object = ""
        Dim dr As OleDbDataReader = bd.ConsultaBD(sql)
        If dr.Read() AndAlso Not IsDBNull(dr(0)) Then valor = dr(0)
        dr.Close()
        Return valor
    End Function

    ''' <summary>
    ''' Getter de textos cifrados por número: el texto no está en el código. Sustituto que devuelve el
    ''' valor vacío del tipo.
    ''' </summary>
    Public Function ObtenerTextoTraducido(ByVal numero As Integer) As String
        Return ""
    End Function

#End Region

    ''' <summary>El primer valor no nulo del campo en las filas de este equipo (solo registradas si se pide, y con esa clave si se da).</summary>
    Private Function LeerLicencia(ByVal campo As String, ByVal soloRegistrada As Boolean, Optional ByVal clave As String = Nothing) As Object
        Dim sql As String = "SELECT " & campo & " FROM LICENCIAS WHERE DISCO = ? AND PROCESADOR = ? AND " & campo & " IS NOT NULL"
        If soloRegistrada Then sql &= " AND REGISTRADO <> 0"
        If clave IsNot Nothing Then sql &= " AND CLAVE = ?"
        Dim valor As Object = If(clave Is Nothing, Escalar(sql & " ORDER BY ID", disco_num, proc), Escalar(sql & " ORDER BY ID", disco_num, proc, clave))
        If valor Is Nothing OrElse IsDBNull(valor) Then Return Nothing
        Return valor
    End Function

    Private Function Escalar(ByVal sql As String, ByVal ParamArray valores() As Object) As Object
        Using cmd As OleDbCommand = Comando(sql, valores)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Function Ejecutar(ByVal sql As String, ByVal ParamArray valores() As Object) As Integer
        Using cmd As OleDbCommand = Comando(sql, valores)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function Comando(ByVal sql As String, ByVal valores() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, conexion)
        For Each valor As Object In valores
            cmd.Parameters.AddWithValue("?", If(valor, DBNull.Value))
        Next
        Return cmd
    End Function

End Class
