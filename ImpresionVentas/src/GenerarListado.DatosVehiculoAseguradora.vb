' Loads one vehicle's and one insurer's details into shared fields of GenerarListado and gathers
' per-supplier costs for a product. Each method builds a SQL query by appending its integer code,
' reads rows through _connection.ConsultaBD_DataTableReader and closes the reader before
' returning. Database NULLs become empty strings before being stored. The two loaders return True
' only when a matching row was found. When no row is found, the fields keep whatever values they
' already held.
Imports ConexionBD
Imports ThoughtWorks.QRCode.Codec
Imports Microsoft.Reporting.WinForms
Imports Utilidades
Imports Configuracion
Imports FacturacionElectronicaPV

Partial Public Class GenerarListado

    Function CargarDatosVehiculo(ByVal codVehiculo As Integer) As Boolean
        Dim mensajeError As Boolean = False
        Dim consulta As String
        Dim readerCosVEH As DataTableReader

        ' Left joins keep the vehicle row even when its model, family, point of sale or fuel type
        ' has no match. The missing descriptions then arrive as NULL and are stored as empty
        ' strings.
        consulta = "select f.descripcion as familia, m.descripcion as modelo, c.matricula, c.kilometros, c.color, c.bastidor, tc.descripcion as tipo_combustible, pv.descripcion as puntoVenta, pv.logoFichero " & _
                   "from Cosvehi c left join Modelos m on c.modelo = m.modelo " & _
                                " left join Familias f on m.familia = f.familia " & _
                                " left join puntosVenta pv on c.codPunto = pv.codPunto " & _
                                " left join Combustible tc on c.tipo_combustible = tc.tipo_combustible " & _
                   "where c.numOrden = " & codVehiculo

        readerCosVEH = _connection.ConsultaBD_DataTableReader(consulta)
        ' Only the first matching row is read, and the flag is set before any field is assigned.
        If readerCosVEH.Read Then
            mensajeError = True
            '-------------------------------Datos Vehículo-------------------------------------
            matricula = IIf(IsDBNull(readerCosVEH("matricula")) = True, "", readerCosVEH("matricula"))
            Kilometros = IIf(IsDBNull(readerCosVEH("kilometros")) = True, "", readerCosVEH("kilometros"))
            NroChasis = IIf(IsDBNull(readerCosVEH("bastidor")) = True, "", readerCosVEH("bastidor"))
            ColorVehiculo = IIf(IsDBNull(readerCosVEH("color")) = True, "", readerCosVEH("color"))
            Modelo = IIf(IsDBNull(readerCosVEH("modelo")) = True, "", readerCosVEH("modelo"))
            TipoCombustible = IIf(IsDBNull(readerCosVEH("tipo_combustible")) = True, "", readerCosVEH("tipo_combustible"))
            Marca = IIf(IsDBNull(readerCosVEH("familia")) = True, "", readerCosVEH("familia"))
            ' Both picture fields take the point of sale's logo file, not a per-vehicle image.
            fotoVehiculo = IIf(IsDBNull(readerCosVEH("logoFichero")) = True, "", readerCosVEH("logoFichero"))
            FotoImpresion = IIf(IsDBNull(readerCosVEH("logoFichero")) = True, "", readerCosVEH("logoFichero"))
        End If
        readerCosVEH.Close()
        Return mensajeError
    End Function

    Function CargarDatosAseguradora(ByVal codSeguro As Integer) As Boolean
        Dim mensajeError As Boolean = False
        Dim consulta As String
        Dim lector As DataTableReader
        ' Only some of the selected columns are copied below.
        consulta = "select numProveedor As Codigo, razSocial As Razon_Social, Nombre, Apellido1, Apellido2, tipoVia, nomVia, NumeroVia, Puerta, Letra, BloqueVia, Portal, Escalera, CodPostal, Poblacion, Pais, Provincia, CIF, Telefono, webEmail, Responsable from proveedores where numProveedor = " & codSeguro

        lector = _connection.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            '-------------------------------Datos Aseguradora------------------------------------
            nomSeguro = IIf(IsDBNull(lector("Razon_Social")) = True, "", lector("Razon_Social"))
            ' The stored address is only the street name. Number, door, block and similar parts
            ' are not combined into it.
            dirSeguro = IIf(IsDBNull(lector("nomVia")) = True, "", lector("nomVia"))
            poblacionSeguro = IIf(IsDBNull(lector("Poblacion")) = True, "", lector("Poblacion"))
            provinciaSeguro = IIf(IsDBNull(lector("Provincia")) = True, "", lector("Provincia"))
            cifSeguro = IIf(IsDBNull(lector("CIF")) = True, "", lector("CIF"))
            tlfSeguro = IIf(IsDBNull(lector("Telefono")) = True, "", lector("Telefono"))
            cpSeguro = IIf(IsDBNull(lector("CodPostal")) = True, "", lector("CodPostal"))
            pais_Seguro = IIf(IsDBNull(lector("Pais")) = True, "", lector("Pais"))
            ' The flag is set last, so it is True only after every field above has been assigned.
            mensajeError = True
        End If
        lector.Close()
        Return mensajeError
    End Function

    ''' <summary>
    ''' Metodo que se encarga de obtener el coste indicado en COSPROV de un producto para todos los proveedores a los que se le ha podido solicitar recambios
    ''' </summary>
    ''' <param name="codProducto">código del producto del que queremos obtener el coste</param>
    ''' <returns>Diccionario con el coste para cada uno de los proveedores</returns>
    Private Function ObtenerCosteProveedores(ByVal codProducto As Integer) As Dictionary(Of String, Double)
        Dim diccionario As New Dictionary(Of String, Double)
        Dim nombre As String = ""
        ' Dictionary keys are the supplier's business name, so two suppliers sharing a name map to
        ' a single key.
        Dim consulta As String = "Select p.razSocial as Nombre, cp.coste as Precio  from Cosprov cp left join proveedores p on cp.numProveedor = p.numProveedor where codProducto = " & codProducto
        Dim lector As DataTableReader = _connection.ConsultaBD_DataTableReader(consulta)

        While lector.Read()
            ' Costs from Cosprov go in first, and Add throws if the same name appears twice in
            ' this query.
            diccionario.Add(lector("Nombre"), lector("Precio"))
        End While
        lector.Close()
        ' Costs from presupuestoscab only fill in suppliers not already present, so a Cosprov cost
        ' wins. For example, Cosprov {A: 10} plus presupuestoscab {A: 12, B: 15} gives {A: 10, B:
        ' 15}.
        consulta = "Select p.razSocial as Nombre, pc.coste as Precio  from presupuestoscab pc left join proveedores p on pc.numProveedor = p.numProveedor where pc.codProducto = " & codProducto
        lector = _connection.ConsultaBD_DataTableReader(consulta)
        While lector.Read()
            nombre = lector("Nombre")
            If Not diccionario.ContainsKey(nombre) Then
                diccionario.Add(nombre, lector("Precio"))
            End If
        End While
        lector.Close()
        ' When neither table has rows for the product, an empty dictionary is returned.
        Return diccionario
    End Function


End Class
