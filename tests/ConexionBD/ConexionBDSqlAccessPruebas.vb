''' <summary>
''' The Access SQL that the program's callers send through ConexionBD (ConsultaBD, ConsultaBD_DataTable,
''' GrabacionBD, Insert_BD_Local, Update_BD_Local, Delete_BD_Local, GenerarIncidencia), run on the test
''' database. Each test quotes the caller whose SQL shape it sends.
''' </summary>
Public Class ConexionBDSqlAccessPruebas

    ' Fechas. GenerarIncidencia writes today as DateTime.Now.ToShortDateString; 041 frmPrincipal.PromocionesYBanner filters
    ' with "Inicio<=#" & Date.Now.ToString("yyyy/MM/dd") & "#".
    <Fact>
    Public Sub LaFechaCortaDeUnaIncidenciaSeLeeComoFechaYCuentaEnElFiltro()
        Using bd As New BaseDatosPrueba()
            Dim oBD = Conexion(bd)
            oBD.GenerarIncidencia("PRODUCTOS", "CODIGO='7'", "", "", "BORRADO", 3)

            Dim hoy As DataTable = oBD.ConsultaBD_DataTable("SELECT ID_INCIDENCIA, FECHA_INCIDENCIA FROM INCIDENCIAS WHERE FECHA_INCIDENCIA<=#" & Date.Now.ToString("yyyy/MM/dd") & "#")
            Assert.Equal(1, hoy.Rows.Count)
            Assert.Equal(GetType(Date), hoy.Columns("FECHA_INCIDENCIA").DataType)
            Assert.Equal(Date.Today, CDate(hoy.Rows(0)("FECHA_INCIDENCIA")))
            Dim ayer As DataTable = oBD.ConsultaBD_DataTable("SELECT ID_INCIDENCIA FROM INCIDENCIAS WHERE FECHA_INCIDENCIA<=#" & Date.Now.AddDays(-1).ToString("yyyy/MM/dd") & "#")
            Assert.Equal(0, ayer.Rows.Count)
        End Using
    End Sub

    ' Fechas. Insert_BD_Local quotes a date field's value (campo@valor;); 021 frmClientes.SolicitudVales reads the new
    ' key with "SELECT @@identity"; ConsultaBD turns #yyyy-MM-dd# into #yyyy-MM-dd 00:00:00#, and Access
    ' reads #m/d/yyyy# month first (008 frmPagosPendientes.PanelPago sends "#1/1/1990#").
    <Fact>
    Public Sub UnaFechaInsertadaSeEncuentraConLosLiteralesDeFechaDeAccess()
        Using bd As New BaseDatosPrueba()
            Dim oBD = Conexion(bd)
            Dim fecha As New Date(2024, 3, 5)
            Assert.Equal(1, oBD.Insert_BD_Local("INCIDENCIAS", "COD_INCIDENCIA@F1;FECHA_INCIDENCIA@" & fecha.ToShortDateString & ";"))
            Dim dr = oBD.ConsultaBD("SELECT @@identity")
            Assert.True(dr.Read())
            Assert.Equal(1, CInt(dr(0)))
            dr.Close()

            Dim cuantas = Function(condicion As String) oBD.ConsultaBD_DataTable("SELECT ID_INCIDENCIA FROM INCIDENCIAS WHERE " & condicion).Rows.Count
            Assert.Equal(1, cuantas("FECHA_INCIDENCIA = #" & Format(fecha, "yyyy-MM-dd") & "#"))
            Assert.Equal(1, cuantas("FECHA_INCIDENCIA = #3/5/2024#"))
            Assert.Equal(0, cuantas("FECHA_INCIDENCIA = #5/3/2024#"))
        End Using
    End Sub

    ' Booleanos. 044 frmPrincipal.Instancia adds a Yes/No field with "ALTER TABLE IMPRESORAS ADD IMPESP32 BIT DEFAULT(0)";
    ' Update_BD_Local writes a Boolean field unquoted (campo@True;); 006 frmControl_Horario reads
    ' "where ACTIVO = TRUE" and 028 frmRecuperar "where estado = false".
    <Fact>
    Public Sub UnCampoSiNoAñadidoSeGrabaConTrueYSeFiltraConTrueYFalse()
        Using bd As New BaseDatosPrueba()
            Dim oBD = Conexion(bd)
            oBD.GrabacionBD("ALTER TABLE INCIDENCIAS ADD RESUELTA BIT DEFAULT(0)")
            oBD.Insert_BD_Local("INCIDENCIAS", "COD_INCIDENCIA@A;")
            oBD.Insert_BD_Local("INCIDENCIAS", "COD_INCIDENCIA@B;")
            Assert.Equal(1, oBD.Update_BD_Local("INCIDENCIAS", "RESUELTA@True;", "COD_INCIDENCIA='B'"))

            Dim dr = oBD.ConsultaBD("SELECT COD_INCIDENCIA, RESUELTA FROM INCIDENCIAS where RESUELTA = TRUE ORDER BY COD_INCIDENCIA ASC")
            Assert.True(dr.Read())
            Assert.Equal("B", dr("COD_INCIDENCIA"))
            Assert.Equal(True, dr("RESUELTA"))
            Assert.False(dr.Read())
            dr.Close()
            Dim noResueltas As DataTable = oBD.ConsultaBD_DataTable("SELECT COD_INCIDENCIA FROM INCIDENCIAS where RESUELTA = false")
            Assert.Equal("A", noResueltas.Rows.Cast(Of DataRow).Single()("COD_INCIDENCIA"))
        End Using
    End Sub

    ' Concatenación y funciones. 042 GenerarListado.CuadreXFormasPagoTalleres: "'TRASPASADO A ' & formaspago.terminal as formapago";
    ' 021 frmClientes.EstadisticasYEnvios: "IIf(NZ(Enviado,0)=0, 0, 1) AS EnviadoSN" and "AND MONTH(Fecha)=... AND YEAR(Fecha)=...";
    ' 045 frmHacerPrevision.MostrarDetallesPrevision: "IIF(ISNULL(LA.fechaLiquidacion), NULL, LA.numeroVenta) AS numVenta".
    <Fact>
    Public Sub ConcatenacionIIfNzIsNullYMesYAñoDeUnaFecha()
        Using bd As New BaseDatosPrueba()
            Dim oBD = Conexion(bd)
            oBD.GrabacionBD("INSERT INTO INCIDENCIAS (COD_INCIDENCIA, FECHA_INCIDENCIA, CODIGO_EMPLEADO_AUTOR) VALUES ('X', #3/5/2024#, 7)")
            oBD.GrabacionBD("INSERT INTO INCIDENCIAS (COD_INCIDENCIA) VALUES ('Y')")

            Dim t As DataTable = oBD.ConsultaBD_DataTable("SELECT 'TRASPASADO A ' & INCIDENCIAS.COD_INCIDENCIA AS formapago, " &
                "IIf(NZ(CODIGO_EMPLEADO_AUTOR,0)=0, 0, 1) AS EnviadoSN, IIF(ISNULL(FECHA_INCIDENCIA), NULL, ID_INCIDENCIA) AS numVenta " &
                "FROM INCIDENCIAS ORDER BY COD_INCIDENCIA")
            Assert.Equal("TRASPASADO A X", t.Rows(0)("formapago"))
            Assert.Equal(1, CInt(t.Rows(0)("EnviadoSN")))
            Assert.Equal(1, CInt(t.Rows(0)("numVenta")))
            Assert.Equal("TRASPASADO A Y", t.Rows(1)("formapago"))
            Assert.Equal(0, CInt(t.Rows(1)("EnviadoSN")))
            Assert.True(IsDBNull(t.Rows(1)("numVenta")))

            Dim fecha As New Date(2024, 3, 20)
            Dim delMes As DataTable = oBD.ConsultaBD_DataTable("SELECT COD_INCIDENCIA FROM INCIDENCIAS WHERE COD_INCIDENCIA<>'' " &
                "AND MONTH(FECHA_INCIDENCIA)=" & fecha.Month & " AND YEAR(FECHA_INCIDENCIA)=" & fecha.Year)
            Assert.Equal("X", delMes.Rows.Cast(Of DataRow).Single()("COD_INCIDENCIA"))
        End Using
    End Sub

    ' TOP. 024 frmAviso: ConsultaBD("Select Top 1 * from Actualizaciones"); 036 frmListados pages with
    ' "SELECT TOP 50 * FROM (SELECT TOP 100 * FROM ... order by fecha, hora asc) ORDER BY fecha, hora desc".
    <Fact>
    Public Sub TopLimitaLaConsultaYLaSubconsulta()
        Using bd As New BaseDatosPrueba()
            Dim oBD = Conexion(bd)
            For Each codigo In {"A", "B", "C", "D", "E"}
                oBD.Insert_BD_Local("INCIDENCIAS", "COD_INCIDENCIA@" & codigo & ";")
            Next

            Dim dr = oBD.ConsultaBD("Select Top 1 * from INCIDENCIAS ORDER BY ID_INCIDENCIA DESC")
            Assert.True(dr.Read())
            Assert.Equal("E", dr("COD_INCIDENCIA"))
            Assert.False(dr.Read())
            dr.Close()
            Dim pagina As DataTable = oBD.ConsultaBD_DataTable("SELECT TOP 2 * FROM (SELECT TOP 4 * FROM INCIDENCIAS order by ID_INCIDENCIA asc) ORDER BY ID_INCIDENCIA desc")
            Assert.Equal({"D", "C"}, pagina.Rows.Cast(Of DataRow).Select(Function(f) CStr(f("COD_INCIDENCIA"))).ToArray())
        End Using
    End Sub

    ' LIKE y borrado. 041 frm_Presentacion.OpcionesYEventos: Delete_BD_Local(tblDescargas, "Accion LIKE 'Update%'"); 042
    ' GenerarListado.CuadreXFormasPagoTalleres: "formaspago1.forma_pago Like " & Chr(39) & "*" & PREFIJO_ABONO_TRASPASADO & "*" & Chr(39);
    ' 028 frm_RegistroAZ empties a table with "DELETE * FROM NUMSERIE".
    <Fact>
    Public Sub LikeConPorcentajeBorraConAsteriscosBuscaYDeleteAsteriscoVacia()
        Using bd As New BaseDatosPrueba()
            Dim oBD = Conexion(bd)
            For Each codigo In {"Update1", "Update2", "ABONO TRASPASADO 3", "Otro"}
                oBD.Insert_BD_Local("INCIDENCIAS", "COD_INCIDENCIA@" & codigo & ";")
            Next

            Assert.Equal(2, oBD.Delete_BD_Local("INCIDENCIAS", "COD_INCIDENCIA LIKE 'Update%'"))
            Dim t As DataTable = oBD.ConsultaBD_DataTable("SELECT COD_INCIDENCIA FROM INCIDENCIAS WHERE COD_INCIDENCIA Like " & Chr(39) & "*" & "TRASPASADO" & "*" & Chr(39))
            Assert.Equal("ABONO TRASPASADO 3", t.Rows.Cast(Of DataRow).Single()("COD_INCIDENCIA"))
            Assert.Equal(2, oBD.GrabacionBD("DELETE * FROM INCIDENCIAS"))
        End Using
    End Sub

    ' GenerarIncidencia with a detail (";clave;campo;campo2", as 019's IncidenciasCaja hands it on): the row
    ' keeps the key and its value, and each field named with the value it holds before the change.
    <Fact>
    Public Sub UnaIncidenciaConDetalleGuardaLaClaveYLosValoresIniciales()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim oBD = Conexion(bd)
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre, telefono, email) VALUES (3, 'Ana', '600111222', 'ana@correo.es')")
            oBD.GenerarIncidencia("clientes", "codigo_cli=3", "telefono@699000000#email@otra@correo.es", "MODIFICAR;codigo_cli;telefono;email", "MODIFICACION", 5, "Ficha")

            Dim t As DataTable = oBD.ConsultaBD_DataTable("SELECT * FROM INCIDENCIAS")
            Assert.Equal(1, t.Rows.Count)
            Dim fila As DataRow = t.Rows(0)
            Assert.Equal("codigo_cli", fila("CAMPO_PRIMARY_KEY"))
            Assert.Equal("3", fila("valor_CampoPK"))
            Assert.Equal("telefono", fila("CAMPO_CAMBIADO"))
            Assert.Equal("600111222", fila("VALOR_CAMPO_INICIAL"))
            Assert.Equal("email", fila("CAMPO_CAMBIADO2"))
            Assert.Equal("ANA@CORREO.ES", fila("VALOR_CAMPO_INICIAL2"))
            Assert.Equal("Ficha", fila("textolibre"))
            Assert.Equal(5, CInt(fila("CODIGO_EMPLEADO_AUTOR")))
        End Using
    End Sub

    ' Cliente. StartupModule opens the program's ConexionBD with its CompanyId as client; Delete_BD_Local adds
    ' "ID_CLIENTE = n" to the caller's condition, and a condition with OR stays within that client's rows.
    <Fact>
    Public Sub UnBorradoConOrSoloBorraFilasDelCliente()
        Using bd As New BaseDatosPrueba()
            Dim oBD As New ConexionBD.ConexionBD(bd.Conexion, 1, 0)
            For Each cliente In {1, 2}
                bd.Ejecutar("INSERT INTO Producto (Codigo, Id_Cliente) VALUES ('A', " & cliente & ")")
                bd.Ejecutar("INSERT INTO Producto (Codigo, Id_Cliente) VALUES ('B', " & cliente & ")")
            Next
            Assert.Equal(2, oBD.Delete_BD_Local("Producto", "Codigo='A' OR Codigo='B'"))
            Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM Producto WHERE Id_Cliente = 2")))
        End Using
    End Sub

    ' Textos. Insert_BD_Local takes campo@valor; pairs; a value typed with a semicolon is stored as typed.
    <Fact>
    Public Sub UnValorConPuntoYComaSeGrabaTalCual()
        Using bd As New BaseDatosPrueba()
            Dim oBD = Conexion(bd)
            Assert.Equal(1, oBD.Insert_BD_Local("INCIDENCIAS", "COD_INCIDENCIA@A;textolibre@uno;dos;"))
            Assert.Equal("uno;dos", bd.Valor("SELECT textolibre FROM INCIDENCIAS WHERE COD_INCIDENCIA='A'"))
        End Using
    End Sub
End Class
