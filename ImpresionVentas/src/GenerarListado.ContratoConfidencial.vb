' Builds the one-row data set for the confidential contract listing and provides small lookup
' helpers for employee, section and workshop data. CrearListadoContratoConfidencial queries the
' customer by code, copies its fields into one DatosListados together with company data and
' today's date, and stores the list in listaResultado. Each helper runs one query, reads only the
' first row, maps DBNull to an empty string or zero, and closes its reader.
Imports System.IO
Partial Public Class GenerarListado



    Public Sub CrearListadoContratoConfidencial()
        Dim lista As New List(Of DatosListados)

        ' This default logo is replaced only when logo_emp is non-empty and that file exists under
        ' logos. A missing file falls back to the default without error.
        Dim rutaLogo As String = Application.StartupPath & "/logos/logo.JPG"
        If Not IsDBNull(logo_emp) Then
            If logo_emp.Length > 0 Then
                If File.Exists(Application.StartupPath & "/logos/" & logo_emp) Then
                    rutaLogo = Application.StartupPath & "/logos/" & logo_emp
                End If
            End If
        End If

        Dim sql_ As String = "select * from clientes where codcliente = " & codCliente
        ' The store filter is added only inside the id check, so tienda is ignored when idCliente
        ' is zero or negative.
        If _connection.idCliente > 0 Then
            sql_ &= " and id = " & _connection.idCliente

            If _connection.tienda > 0 Then
                sql_ &= " and tienda = " & _connection.tienda
            End If
        End If

        Dim dr As DataTableReader = _connection.ConsultaBD_DataTableReader(sql_)

        ' When no customer matches, listaResultado becomes an empty list rather than Nothing.
        If dr.Read Then
            Dim DLT As New DatosListados
            DLT.Texto1 = IIf(IsDBNull(dr("NOMBRECLIENTE")), "", dr("NOMBRECLIENTE"))

            DLT.Texto9 = IIf(IsDBNull(dr("TELEFONOCLIENTE")), "", dr("TELEFONOCLIENTE"))
            DLT.Texto10 = IIf(IsDBNull(dr("DIRECCION")), "", dr("DIRECCION"))
            DLT.Texto11 = IIf(IsDBNull(dr("CODPOSTAL")), "", dr("CODPOSTAL"))
            DLT.Texto12 = IIf(IsDBNull(dr("POBLACION")), "", dr("POBLACION"))
            DLT.Texto13 = IIf(IsDBNull(dr("PROVINCIA")), "", dr("PROVINCIA"))
            DLT.Texto14 = IIf(IsDBNull(dr("NIF")), "", dr("NIF"))
            DLT.Texto15 = IIf(IsDBNull(dr("EMAILCLI")), "", dr("EMAILCLI"))

            DLT.Texto35 = NomEmpresa
            DLT.Texto34 = DirEmpresa
            DLT.Texto33 = CifEmpresa
            ' Day and month are two digits, with the day first.
            DLT.Texto2 = Date.Now.ToString("dd/MM/yyyy")


            ' Memo1 stays unset when the protection text is empty.
            If textoProteccionDatos.Length > 0 Then DLT.Memo1 = textoProteccionDatos

            lista.Add(DLT)
        End If

        Me.listaResultado = lista
    End Sub

    Public Function ObtenerNomEmpleados(bd As ConexionBD.ConexionBD, codEmp As Int32) As String
        Dim resultado As String = ""

        ' Only employees with no leave date, or one after today, match. Otherwise the result stays
        ' "".
        Dim sql_ As String = "select * from empleados where  codempleado = " & codEmp & " and  (fechabaja is null or fechabaja > curdate())"
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(sql_)
        If rs.Read Then

            Dim nombre As String = IIf(IsDBNull(rs("NOMBREEMPLEADO")) = True, "", rs("NOMBREEMPLEADO"))
            Dim apellidos As String = IIf(IsDBNull(rs("APELLIDOSEMPLEADO")) = True, "", rs("APELLIDOSEMPLEADO"))
            resultado = nombre
            ' Only the first letter of the surnames is kept. For example, nombre "X" and apellidos
            ' "Yz Wv" give "X Y.".
            If apellidos.Length > 0 Then
                resultado &= " " & apellidos.Substring(0, 1) & "."
            End If
        End If
        rs.Close()

        Return resultado
    End Function

    Public Function obtenerNombreSeccion(cod As Long, tipoItem As String)
        Dim nbonbre As String = ""
        Dim sql_ As String = "select * from familias where codfamilia =" & cod


        ' Any tipoItem other than exactly "Producto" reads table sub, still filtered by codfamilia
        ' and read through NOMFAMILIA.
        If tipoItem <> "Producto" Then
            sql_ = "select * from sub where codfamilia =" & cod
        End If

        Dim rs As DataTableReader = _connection.ConsultaBD_DataTableReader(sql_)
        If rs.Read Then
            nbonbre = IIf(IsDBNull(rs("NOMFAMILIA")) = True, "", rs("NOMFAMILIA"))
        End If
        rs.Close()

        Return nbonbre
    End Function

    Public Function ObtenerRegTaller(bd As ConexionBD.ConexionBD) As String
        Dim resultado As String = ""
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("select * from empresas")
        ' Only the first company row is used.
        If rs.Read Then
            resultado = IIf(IsDBNull(rs("datosregistro")) = True, "", rs("datosregistro"))

        End If
        rs.Close()

        Return resultado
    End Function

    Public Function ObtenertipoFacturaTaller(bd As ConexionBD.ConexionBD, tabla As String, numero As Long) As Int32
        Dim tipofact As Int32 = 0
        ' The table name must be one or more letters, digits or underscores. Otherwise 0 is
        ' returned and no query runs.
        If tabla Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(tabla, "^[A-Za-z0-9_]+$") Then Return tipofact
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("select tipofacturataller from " & tabla & " where numpresupuesto=" & numero)
        If rs.Read Then
            ' A missing row and a DBNull value both give 0.
            tipofact = IIf(IsDBNull(rs("tipofacturataller")) = True, 0, rs("tipofacturataller"))
        End If
        rs.Close()

        Return tipofact
    End Function

End Class
