Imports System.Data.OleDb
Imports Utilidades.Cadenas.Constantes
Imports Utilidades.Cadenas

Partial Public Class frmImportacion
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
#End Region

#Region "Funciones"

#Region "Importación de datos"
    Private Sub RunImport()
        Dim max_ID As Long = VINT_ID_INICIO_INSERT_MANUAL

        Dim sql_comando As String
        Dim sql_comando_IMPORET As OleDbCommand


        Dim num_lineas As Long  'contador de lineas a insertar

        'Verificamos cuantas lineas se van a insertar en la BD de destino
        num_lineas = GetLongValue()


        Dim confirmacionmsgBox As DialogResult
        If num_lineas > VINT_MIN_lineas_IMPORT Then
            '' Pregunta para insertar datos
            Dim frmAvisoInfo As New frmAvisoInfoDestino(_targetTable, num_lineas)
            confirmacionmsgBox = frmAvisoInfo.ShowDialog()

            Select Case confirmacionmsgBox

                Case DialogResult.Yes ' Reemplazar Datos
                    sql_comando = Cons_IDIOMA(903) & _targetTable
                    sql_comando_IMPORET = New OleDbCommand(sql_comando, _connection)
                    sql_comando_IMPORET.ExecuteNonQuery()
                    sql_comando_IMPORET.Dispose()

                Case DialogResult.No    ' Insertar a las ya existentes
                    max_ID = Me.GetRecordCount + 1

                Case Else  ' Cancela

                    Exit Sub

            End Select
        End If


        ''Crea conexión con Origen 
        Dim origenCadena_Conexion As String
        origenCadena_Conexion = CADENA_CONEXION_ACCESS & _databasePath & FIN_CADENA_CONEXION_ACCESS

        Dim conOrigen As New OleDbConnection(origenCadena_Conexion)


        Try
            conOrigen.Open()
            If conOrigen.State = ConnectionState.Open Then

                'se ponen visibles los progress bar, labels ,buttons y stb progrees
                Me.frProgreso.Visible = VBOOL_PROGRESS_BAR_VISIBLE
                Me.cmdImportar.Visible = VBOOL_BUTTONS_BAR_VISIBLE
                'Si hay Conexiones con ORIGEN


                Dim tagProd_Nombre As String = cmdProd_Nombre.Tag
                Dim tagProd_Precio As String = cmdProd_Precio.Tag
                Dim tagProd_Impuesto As String = cmdProd_Impuesto.Tag
                Dim tagProd_Coste As String = cmdProd_Coste.Tag
                Dim tagProd_Stock As String = cmdProd_Stock.Tag
                Dim tagProd_CBarras As String = cmdProd_CBarras.Tag

                '' Obtenemos la tabla de la BD de origen
                Dim QueryEncontrar As String = GetFirstTableName(_databasePath)

                ' Obtenemos la Query que nos devuelve los datos de la tabla de origen
                sql_comando = Cons_IDIOMA(872) & QueryEncontrar & Cons_IDIOMA(345)


                'se pasan los datos del origen
                Dim sql_comando_export As New OleDbCommand(sql_comando, conOrigen)

                'pasamos los datos obtenidos a un dataTable
                Dim dt As New DataTable
                Dim dataAdaptador As OleDbDataAdapter
                dataAdaptador = New OleDbDataAdapter(sql_comando_export)
                dataAdaptador.Fill(dt)

                ''   Cargamos los datos en la BD destino

                For Each objDataRow As DataRow In dt.Rows

                    ''''''Leemos los datos del objeto para componer la QUERY'''''''
                    Dim nombreArticulo As String = GetFieldText(objDataRow, tagProd_Nombre, Cons_IDIOMA(9871), False)
                    Dim precioArticulo As Double = GetFieldText(objDataRow, tagProd_Precio, Cons_IDIOMA(9874), Convertir_Decimales)
                    Dim ivaArticulo As Double = GetFieldText(objDataRow, tagProd_Impuesto, Cons_IDIOMA(525), Convertir_Decimales)
                    Dim costeArticulo As Double = GetFieldText(objDataRow, tagProd_Coste, Cons_IDIOMA(524), Convertir_Decimales)
                    Dim stockArticulo As Double = GetFieldText(objDataRow, tagProd_Stock, id_Idioma_Stock, Convertir_Decimales)
                    Dim CBarrasArticulo As String = GetFieldText(objDataRow, tagProd_CBarras, Cons_IDIOMA(1030), Convertir_Decimales)

                    ''''''Fin Leer datos objeto '''''''


                    Dim BeneficioArticulo As Double = precioArticulo - costeArticulo  'Calcula El benéfico

                    Dim array_num(14) As String

                    array_num(0) = Cons_IDIOMA(525)
                    array_num(1) = max_ID ' Código Artículo
                    array_num(2) = Cons_IDIOMA(411)
                    array_num(3) = nombreArticulo   ' Nombre de Articulo
                    array_num(4) = Cons_IDIOMA(998)
                    array_num(5) = CBarrasArticulo   ' CODIGO DE BARRAS DEL ARTICULO
                    array_num(6) = Cons_IDIOMA(1556)
                    array_num(7) = costeArticulo   ' Coste
                    array_num(8) = Cons_IDIOMA(1556)
                    array_num(9) = precioArticulo  ''Precio sin iva   por ahora
                    array_num(10) = Cons_IDIOMA(1556)
                    array_num(11) = stockArticulo   ''Stock
                    array_num(12) = Cons_IDIOMA(1556)
                    array_num(13) = ivaArticulo
                    array_num(14) = Cons_IDIOMA(873)


                    sql_comando = String.Concat(array_num)


                    sql_comando_IMPORET = New OleDbCommand(sql_comando, _connection)
                    sql_comando_IMPORET.ExecuteNonQuery()
                    sql_comando_IMPORET.Dispose()

                    max_ID = max_ID + 1

                    ' Actualizamos el valor de la Barra de progreso  cada 13 regsitros  "PARA QUE NO varie tanto"
                    If max_ID Mod 13 = 0 Then
                        If Me.progreso.Value = Me.progreso.Maximum Then

                            Me.progreso.Value = 0
                        Else
                            Me.progreso.Value = Me.progreso.Value + 1
                        End If
                    End If

                Next
                dt.Dispose()
                dataAdaptador.Dispose()
                sql_comando_export.Dispose()


                ''' recorremos los registros de la BD destino
                sql_comando = ""
                sql_comando_IMPORET = New OleDbCommand(sql_comando, _connection)
                Dim lect As OleDbDataReader = sql_comando_IMPORET.ExecuteReader

                While lect.Read
                    Dim comandoRegistro As New OleDbCommand("" & lect("") & "", _connection)
                    comandoRegistro.ExecuteNonQuery()
                    comandoRegistro.Dispose()
                End While

                lect.Close()
                sql_comando_IMPORET.Dispose()


                ''' obtenemos las listas
                sql_comando = Cons_IDIOMA(874)
                sql_comando_IMPORET = New OleDbCommand(sql_comando, _connection)
                lect = sql_comando_IMPORET.ExecuteReader

                Dim existen_listas As Boolean = False
                If lect.Read Then 'Cuando hay datos
                    existen_listas = True
                End If

                lect.Close()
                sql_comando_IMPORET.Dispose()

                'si existen Insertamos las Listas
                If existen_listas Then
                    sql_comando_IMPORET = New OleDbCommand(Cons_IDIOMA(9304), _connection)
                    sql_comando_IMPORET.ExecuteNonQuery()
                    sql_comando_IMPORET.Dispose()
                End If


                ''' obtenemos las Compras
                sql_comando = Cons_IDIOMA(875)
                sql_comando_IMPORET = New OleDbCommand(sql_comando, _connection)
                lect = sql_comando_IMPORET.ExecuteReader

                existen_listas = False
                If lect.Read Then 'Cuando hay datos
                    existen_listas = True
                End If

                lect.Close()
                sql_comando_IMPORET.Dispose()

                'si existen compras
                If existen_listas Then
                    sql_comando_IMPORET = New OleDbCommand("", _connection)
                    sql_comando_IMPORET.ExecuteNonQuery()
                    sql_comando_IMPORET.Dispose()
                End If


                Me.frProgreso.Visible = VBOOL_END_ficheroExcel_ARTICULOS
                Me.lblImportacionFinalizada.Visible = VBOOL_PROGRESS_BAR_VISIBLE

            End If
        Catch ex As Exception
            Dim msg As MsgBoxResult
            msg = MsgBox(Cons_IDIOMA(10367), MsgBoxStyle.Exclamation, Cons_IDIOMA(6))
        Finally
            conOrigen.Dispose()
        End Try

    End Sub

#End Region 'Importación de datos

#End Region 'Funciones

End Class
