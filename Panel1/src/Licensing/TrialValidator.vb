Imports System.Data.OleDb
Imports Utilidades
Imports ConexionBD


Namespace Licensing
Module TrialValidator

    Friend Connection As OleDbConnection
    Friend UserName, ProductKey, SerialNumber As String
    Friend PrimaryText As String = StringTable.GetString(7014)
    Friend ProductName As String = StringTable.GetString(8642)

    Friend Function ComputeTrialCode(ByVal opcion As String, ByVal prefijo As String, ByVal clave As String, ByVal conexion As OleDbConnection) As String

        If opcion = StringTable.GetString(178) Then ' opcion se refiere a la opcion que selecciono el usuario
            ProductName = StringTable.GetString(8279)
        End If

        Dim codigo As String = "" 'El método creará e inicializará una variable la cual se usará para almacenar el número. (ES123)
        Dim fechaImportacion As Date ' Se guardará la última vez que se importó el catalogo
        Dim actualizar As Boolean
        Dim dia As String = Date.Now.Day ' captura el día actual
        Dim mes As String = Date.Now.Month ' captura el mes actual
        Dim anio As String = Date.Now.Year.ToString.Substring(2) ' captura el año actual y se dejan solo los dos últimos dígitos
        ' ejemplo ->   09

        ' Cuando el día es menor a 10 se le antepone un "0".
        If dia.Length = 1 Then
            dia = "0" & dia
            ' Igual al dia se hace con el mes y se guarda el 0 al principio cuando el mes es menor a 10

        End If
        If mes.Length = 1 Then
            mes = "0" & mes
        End If

        ' Toma la información del día, el mes y el año (Actual) y los almacena en la variable para luego crear un numero por defecto.

        Dim partes() As String = {ProductName, dia, prefijo, mes, clave, anio}
        codigo = String.Concat(partes)

        ' Prepara sentencia SQL para realizar la consulta sobre la tabla de fechas de importación.
        Dim comando As New OleDbCommand(StringTable.GetString(8284) & prefijo & clave & StringTable.GetString(4426), conexion)

        ' Se ejecuta la consulta y la almacena en el DataReader.
        Dim lector As OleDbDataReader = comando.ExecuteReader()

        If lector.Read Then ' de la tabla de fechas solo se recibe la fecha

            If IsDBNull(lector.Item(StringTable.GetString(8428))) Then ' Si el valor en la BD está nulo
                actualizar = True
                fechaImportacion = Date.Now ' se pone la fecha actual
            Else ' Si está definida
                fechaImportacion = lector.Item(StringTable.GetString(8428)) 'toma la fecha de la BD
            End If


            ' Valida que la fecha del sistema esté entre la fecha de la importación y el plazo de vigencia (dos días después).
            If (DateTime.Compare(Date.Now.Date, fechaImportacion.Date) < 0) = False And (DateTime.Compare(Date.Now.Date, fechaImportacion.AddDays(2).Date) > 0) = False Then

                ' Se obtiene el día, mes y año de la fecha de importación

                dia = fechaImportacion.Day
                mes = fechaImportacion.Month
                anio = fechaImportacion.Year.ToString.Substring(2)

                If dia.Length = 1 Then dia = "0" & dia
                If mes.Length = 1 Then mes = "0" & mes

                Dim partesImportacion() As String = {ProductName, dia, prefijo, mes, clave, anio}
                codigo = String.Concat(partesImportacion)

            Else
                actualizar = True
            End If


            If actualizar Then ' solo si la fecha capturada es diferente a la de la vigente

                Dim partesActualizacion() As String = {StringTable.GetString(8463), Date.Now.Date, StringTable.GetString(8564), prefijo, clave, StringTable.GetString(4426)}
                comando = New OleDbCommand(String.Concat(partesActualizacion), conexion)
                Dim filas As Integer = comando.ExecuteNonQuery
                comando.Dispose()

            End If

        End If
        lector.Close()
        comando.Dispose()

        ' Selecciona el último número consecutivo que tuvo el comprobante y que está almacenado en la tabla correspondiente.

        Dim utilidades As New Utilidades1(conexion, prefijo, clave, opcion, "")

        codigo &= Right(CStr(utilidades.numeroActual(StringTable.GetString(4025))), 3)
        Return codigo

    End Function

    ''' <summary>
    ''' True when the machine has a network connection (the cloud steps of the registration need one).
    ''' </summary>
    Friend Function IsOnline() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    ''' <summary>
    ''' True when the user is connected to the network, so the repair report can be sent.
    ''' </summary>
    Friend Function Usuario_conectado() As Boolean
        Return IsOnline()
    End Function

    Friend Sub OpenConnection(ByRef conexion As OleDbConnection)

        Dim AC As ConexionBD.ConexionBD = ConexionBD.ConexionBD.AbrirConexion() ' llamado a la funcion por medio de un metodo de clase, 
        ' que permite conectar con una BD.
        conexion = AC.conexion

    End Sub

End Module

End Namespace
