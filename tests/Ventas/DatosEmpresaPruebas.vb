Imports Ventas

''' <summary>045: Principal.ComprobarDatosEmpresa, the company data the e-invoice menus check before opening.</summary>
Public Class DatosEmpresaPruebas

    ' A company whose e-mail was never filled in (NULL) has incomplete data: the check answers False.
    <Fact>
    Public Sub EmpresaConUnDatoVacioNoEstaCompleta()
        Using bd As New BaseDatosPrueba()
            For Each columna In {"RazonSocial", "CIF", "Direccion", "CodigoPostal", "Poblacion", "Email", "Telefono", "Imagen"}
                bd.Ejecutar("ALTER TABLE Empresa ADD COLUMN " & columna & " TEXT")
            Next
            bd.Ejecutar("INSERT INTO Empresa (RazonSocial, CIF, Direccion, CodigoPostal, Poblacion) VALUES ('Talleres Sur', 'B12345674', 'Calle Mayor 1', '48001', 'Bilbao')")
            Assert.False(Ventas.Principal.ComprobarDatosEmpresa(New ConexionBD.ConexionBD(bd.Conexion)))
        End Using
    End Sub

End Class
