' Checks that the company, an insurer or a customer has the fiscal and address data needed for
' invoicing. Each check queries one table through bd.ConsultaBD_DataTableReader, tests the first
' row for blank required columns and then passes the tax identifier to validarDni. validarDni
' rejects placeholder text and otherwise accepts an identifier if any of three external checks
' accepts it. obtenerTipoCliente reads a customer's Autonomos value, and the Item and Empleado
' classes hold product and employee data set through their constructors. Each reader is closed
' before its method returns.
Imports System.Data.SqlClient

Partial Module Principal

    'COMPROBACIÓN DE DATOS DE EMPRESA EN BD
    Public Function ComprobarDatosEmpresa(ByVal bd As ConexionBD.ConexionBD) As Boolean

        ' cliente receives the CIF of the company row; it stays empty unless all required columns
        ' are filled, and an empty value makes the later check fail.
        Dim cliente = ""
        Dim datosEmpresa_ok As Boolean = False

        'Obtenemos los datos necesarios de la empresa para rellenar correctamente los datos de facturación
        Dim consulta As String = "Select RazonSocial, CIF, Direccion,
                                        CodigoPostal, Poblacion, Email, Telefono, Imagen From Empresa"
        ' The filters are added only for positive ids: with idCliente 0 the query reads the whole
        ' Empresa table, and tienda narrows the rows by the ID column only when idCliente is also
        ' set. For idCliente 5 and tienda 2 the query ends in Where IDCliente = 5 And ID = 2.
        If bd.idCliente > 0 Then
            consulta = consulta & " Where IDCliente = " & bd.idCliente
            If bd.tienda > 0 Then
                consulta = consulta & " And ID = " & bd.tienda
            End If
        End If

        Dim tblEmpresa As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)

        ' Only the first row is checked, and no row leaves the result False. Telefono and Imagen
        ' are selected but not required, so blank values there do not affect the result.
        If tblEmpresa.Read Then
            If String.IsNullOrEmpty(tblEmpresa("RazonSocial").ToString) = False And String.IsNullOrEmpty(tblEmpresa("CIF").ToString) = False And
           String.IsNullOrEmpty(tblEmpresa("Direccion").ToString) = False And String.IsNullOrEmpty(tblEmpresa("CodigoPostal").ToString) = False And
           String.IsNullOrEmpty(tblEmpresa("Poblacion").ToString) = False And String.IsNullOrEmpty(tblEmpresa("Email").ToString) = False Then
                datosEmpresa_ok = True
                cliente = tblEmpresa("CIF")
            End If
        End If
        tblEmpresa.Close()

        ' The CIF is validated only after the completeness test passes, so a company row with
        ' every field filled but an unaccepted CIF still returns False.
        If datosEmpresa_ok Then
            If cliente.Length = 0 Then
                datosEmpresa_ok = False
            Else
                datosEmpresa_ok = validarDni(cliente)
            End If
        End If

        Return datosEmpresa_ok
    End Function

    'COMPROBACIÓN DE DATOS DE UNA ASEGURADORA EN BD
    Public Function ComprobarDatosAseguradora(ByVal bd As ConexionBD.ConexionBD, ByVal codAseguradora As Int64, ByVal pais As String) As Boolean
        Dim nif As String = ""
        Dim datosAseguradora_ok As Boolean = False

        'Si faltan datos de la aseguradora, pueden afectar cuando es de fuera de España (Se puede introducir su documento de identidad).
        Dim consulta As String = "Select Nombre, NIF, Direccion, CodigoPostal, Poblacion, Email, Telefono From Aseguradoras 
                                    where ID = " & codAseguradora
        Dim tblAseguradora As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)

        If tblAseguradora.Read Then
            ' Email and Telefono are read but not required for an insurer, unlike the company
            ' check, which also requires Email.
            If String.IsNullOrEmpty(tblAseguradora("Nombre").ToString) = False And String.IsNullOrEmpty(tblAseguradora("NIF").ToString) = False And
           String.IsNullOrEmpty(tblAseguradora("Direccion").ToString) = False And String.IsNullOrEmpty(tblAseguradora("CodigoPostal").ToString) = False And
           String.IsNullOrEmpty(tblAseguradora("Poblacion").ToString) = False Then
                datosAseguradora_ok = True
                nif = tblAseguradora("NIF")
            End If
        End If
        tblAseguradora.Close()

        ' The identifier is validated only when pais, lowercased, equals españa. For pais ESPAÑA
        ' the NIF is checked, but for Portugal the completeness test alone decides, so any
        ' non-empty foreign document number is accepted.
        If datosAseguradora_ok And LCase(pais) = "españa" Then
            If nif.Length = 0 Then
                datosAseguradora_ok = False
            Else
                datosAseguradora_ok = validarDni(nif)
            End If
        End If

        Return datosAseguradora_ok
    End Function

    'COMPROBACIÓN DE DATOS DE CLIENTE EN BD
    Public Function ComprobarDatosCliente(ByVal bd As ConexionBD.ConexionBD, ByVal codCliente As Int64) As Boolean
        Dim nif As String = ""
        Dim datosCliente_ok As Boolean = False

        'Obtenemos los datos necesarios de los Clientes
        Dim consulta As String = "Select Nombre, NIF, Direccion, Localidad, CodigoPostal, Poblacion, Email,
                                        Telefono From Clientes "
        ' ID is always filtered; the tenant and store filters follow the same positive-value rule
        ' as the company query, here against the IDCliente and Tienda columns.
        consulta = consulta & " Where ID = " & codCliente

        If bd.idCliente > 0 Then
            consulta = consulta & " And IDCliente = " & bd.idCliente
            If bd.tienda > 0 Then
                consulta = consulta & " And Tienda = " & bd.tienda
            End If
        End If

        ' The Union appends the Aseguradoras row with ID 0, renaming its columns to match the
        ' customer columns, so the query can return a row even when no customer matches
        ' codCliente. In that row Localidad holds the insurer's Poblacion.
        consulta = consulta & " Union

                                Select RazonSocial As Nombre, CIF As NIF, A.Direccion, Poblacion As Localidad, A.CodigoPostal, A.Poblacion, 
                                        A.Email, Telefono from Aseguradoras A
                                where ID = 0"

        Dim tblCliente As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)

        ' Only the first returned row is examined, whether it comes from Clientes or from the
        ' appended insurer row; Email and Telefono are not required.
        If tblCliente.Read Then
            If String.IsNullOrEmpty(tblCliente("Nombre").ToString) = False And String.IsNullOrEmpty(tblCliente("NIF").ToString) = False And
               String.IsNullOrEmpty(tblCliente("Direccion").ToString) = False And String.IsNullOrEmpty(tblCliente("Localidad").ToString) = False And
               String.IsNullOrEmpty(tblCliente("CodigoPostal").ToString) = False And String.IsNullOrEmpty(tblCliente("Poblacion").ToString) = False Then

                datosCliente_ok = True
                nif = tblCliente("NIF")
            End If
        End If
        tblCliente.Close()

        ' This runs even when the completeness test failed, but nif is only filled when it passed,
        ' so an incomplete row ends here as False.
        If nif.Length = 0 Then
            datosCliente_ok = False
        Else
            datosCliente_ok = validarDni(nif)
        End If

        Return datosCliente_ok
    End Function


    'ENVIO DNI-NIE-NIF-CIF-QR
    Public Function validarDni(dni As String) As Boolean
        Dim valido As Boolean = True
        ' An empty string is rejected before any external check is called.
        If dni.Length = 0 Then
            Return False
        Else
            ' Text holding the upper-case markers MATRICULA, DE LA EMPRESA or BASTIDOR is rejected
            ' outright. The Contains test is case-sensitive, so matricula in lower case goes on to
            ' the checks below.
            If dni.Contains("MATRICULA") Or dni.Contains("DE LA EMPRESA") Or dni.Contains("BASTIDOR") Then
                valido = False
                Return valido
            Else
                ' The three checks are tried in order: ValidarCIF, then Verificar_NIF, then
                ' Verificar_NIE. The first to accept ends the method with True, and only when all
                ' three reject does it return False.
                Dim validaCIF As Boolean = ComprobacionQR.CalculosCIFDNI.ValidarCIF(dni)
                If validaCIF Then
                    Return valido
                Else
                    valido = False
                    Dim Empresa_ExisteNif As Boolean = FacturacionElectronicaPV.FuncionesComunes.Verificar_NIF(dni)
                    If Empresa_ExisteNif Then
                        valido = True
                        Return valido
                    Else
                        valido = False
                        Dim ExisteNIE As Boolean = FacturacionElectronicaPV.FuncionesComunes.Verificar_NIE(dni)
                        If ExisteNIE Then
                            valido = True
                            Return valido
                        Else
                            valido = False
                            Return valido
                        End If
                    End If
                End If
            End If
        End If

    End Function

    'SABER SI UN CLIENTE ES AUTONOMO O NO
    Public Function obtenerTipoCliente(ByVal bd As ConexionBD.ConexionBD, ByVal codCliente As Integer) As Int64
        ' The result is 0 when no customer has ID codCliente or when its Autonomos column is null;
        ' otherwise the stored value is returned as Int64. Unlike ComprobarDatosCliente, the query
        ' filters on ID alone, with no tenant or store condition.
        Dim retorno As Int64 = 0
        Dim consultaSQL As String

        consultaSQL = "Select Autonomos from Clientes where ID=" & codCliente

        Dim myReader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSQL)
        If myReader.Read Then
            retorno = IIf(IsDBNull(myReader("Autonomos")), 0, myReader("Autonomos"))
        End If
        myReader.Close()

        Return retorno
    End Function

    ''' <summary>
    ''' Holds a product's codes, display name, image, color, price, stock and two tax values; every
    ''' value is fixed by the constructor and exposed read-only.
    ''' </summary>
    Public Class Item
        Private _codigo As String
        Private _codBarras As String
        Private _nombre As String
        Private _imagen As String
        Private _color As String
        Private _precio As Double
        Private _stock As Double
        Private _impuesto As Double
        Private _impuesto2 As Double

        ReadOnly Property codigo As String
            Get
                Return _codigo
            End Get
        End Property

        ReadOnly Property codBarras As String
            Get
                Return _codBarras
            End Get
        End Property

        ReadOnly Property nombre As String
            Get
                Return _nombre
            End Get
        End Property

        ReadOnly Property imagen As String
            Get
                Return _imagen
            End Get
        End Property

        ReadOnly Property color As String
            Get
                Return _color
            End Get
        End Property

        ReadOnly Property Precio As Double
            Get
                Return _precio
            End Get
        End Property

        ReadOnly Property Stock As Double
            Get
                Return _stock
            End Get
        End Property

        ReadOnly Property Impuesto As Double
            Get
                Return _impuesto
            End Get
        End Property

        ReadOnly Property Impuesto_2 As Double
            Get
                Return _impuesto2
            End Get
        End Property

        Sub New(cod As String, codBarras As String, nombre As String, imagen As String, color As String,
                Precio As Double, Stock As Double, Impuesto As Double, Impuesto_2 As Double)
            _codigo = cod
            _codBarras = codBarras
            _nombre = nombre
            _imagen = imagen
            _color = color
            _precio = Precio
            _stock = Stock
            _impuesto = Impuesto
            _impuesto2 = Impuesto_2
        End Sub
    End Class

    ''' <summary>
    ''' Holds an employee's display data and password; codigo is the only property that can be
    ''' changed after construction, and the rest are read-only.
    ''' </summary>
    Public Class Empleado
        Private _nombre As String
        Private _apellidos As String
        Private _imagen As String
        Private _color As String
        Private _contraseña As String

        Property codigo As String

        ReadOnly Property nombre As String
            Get
                Return _nombre
            End Get
        End Property

        ReadOnly Property apellidos As String
            Get
                Return _apellidos
            End Get
        End Property

        ReadOnly Property imagen As String
            Get
                Return _imagen
            End Get
        End Property

        ReadOnly Property color As String
            Get
                Return _color
            End Get
        End Property

        ReadOnly Property contraseña As String
            Get
                Return _contraseña
            End Get
        End Property

        Sub New(cod As String, nombre As String, apellidos As String, imagen As String, color As String,
                contraseña As String)
            ' cod is stored through the public codigo property, while the other values go straight
            ' to their backing fields.
            Me.codigo = cod
            _nombre = nombre
            _apellidos = apellidos
            _imagen = imagen
            _color = color
            _contraseña = contraseña
        End Sub
    End Class
End Module
