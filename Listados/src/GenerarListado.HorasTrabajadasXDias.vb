Imports ConexionBD.ConexionBD
Imports Comprobaciones.Comprobar
Imports Utilidades.Cadenas
Imports System.Data.OleDb
Imports EstadisticasEmpleado
Imports Utilidades.FuncionesEspeciales

Partial Public Class GenerarListado

    ''' <summary>
    ''' Class-level connection used only by the clocking query in CrearListadoHorasTrabajadasXDias,
    ''' through Me.ClsBD; the other database calls in that method use a local of the same name.
    ''' </summary>
    Private ClsBD As ConexionBD.ConexionBD
    Private CadenaBDGeneral As String
    ''' <summary>
    ''' Inclusive date range of the listing. CrearListadoHorasTrabajadasXDias rewrites both through
    ''' FormatoFecha before using them.
    ''' </summary>
    Public desde As Date, hasta As Date
    ''' <summary>
    ''' A value of -1 or lower adds no employee condition to the query, so every employee's
    ''' clockings are summed together.
    ''' </summary>
    Public codfiltroempleados As Long
    Public TituloListado As String

    ''' <summary>
    ''' Used both to normalise desde and hasta and to write them into the query text, so it must
    ''' produce text that converts back to a Date and that the query accepts.
    ''' </summary>
    Private FormatoFecha As String


#Region "LISTADOS"

    Public Sub CrearListadoHorasTrabajadasXDias()
        Dim ClsConsulta As System.Data.OleDb.OleDbConnection = AbrirConexion()
        ' This local shadows the ClsBD field, so ClsBD here means the local and Me.ClsBD means the
        ' field.
        Dim ClsBD As New ConexionBD.ConexionBD(ClsConsulta, -1L, -1)

        ClsBD.GrabacionBD(My.Resources.del_datostrabajadosxdias)
        Dim sbmostrarsegundos As Boolean = False


        Dim metabla As New DataTable
        ' The insert command is generated from this select, so the columns dia, horas, fecha_hora
        ' and ano written below must exist in it.
        Dim AD As New OleDb.OleDbDataAdapter(My.Resources.sel_datostrabajadosxdias, ClsConsulta)
        Dim Cmd As OleDb.OleDbCommandBuilder = New OleDbCommandBuilder(AD)
        AD.InsertCommand = Cmd.GetInsertCommand(True)

        AD.Fill(metabla)

        ' Format returns text, which is converted back to a Date, so only the parts FormatoFecha
        ' keeps survive into the day loop and the queries.
        desde = Format(desde, FormatoFecha)
        hasta = Format(hasta, FormatoFecha)

        ' Rellenar la tabla con cada uno de los días desde y hasta
        Dim dtmTempDia As Date
        Dim filas As DataTableReader

        ' Adds one row per calendar day, including both ends: 1 to 3 of a month gives three rows.
        ' Days with no clockings keep 0 hours and an empty text. Every row gets hasta's year, even
        ' when the range crosses a year.
        dtmTempDia = desde
        Do While dtmTempDia <= hasta
            Dim ndatorow As System.Data.DataRow = metabla.NewRow
            ndatorow("dia") = dtmTempDia.ToShortDateString
            ndatorow("horas") = 0
            ndatorow("fecha_hora") = ""
            ndatorow("ano") = hasta.Year.ToString
            metabla.Rows.Add(ndatorow)
            dtmTempDia = dtmTempDia.AddDays(1)
        Loop


        Dim numemp As Integer = codfiltroempleados
        Dim strSelect As String = My.Resources.sel_fichasjornada &
            Format(desde, FormatoFecha) & My.Resources.And_ &
            Format(hasta, FormatoFecha) & My.Resources.sel_fichasjornada_1
        ' With -1, the employee fragments are left out and the query covers all employees.
        If numemp > -1 Then
            strSelect &= My.Resources.sel_fichasjornada_2 & numemp & My.Resources.sel_fichasjornada_3
        End If
        strSelect &= My.Resources.sel_fichasjornada_4
        ' Reads through the field Me.ClsBD, not the local built above.
        filas = Me.ClsBD.ConsultaBD_DataTableReader(strSelect)

        ' Keyed by the date part only, so every record of the same day adds into one entry.
        Dim DicDiasTrabajados As New Dictionary(Of Date, Long) ' ahora cada día suma el tiempo total trabajado en segundos
        Dim HashEntradasSalidasDiasCompletos As New HashSet(Of Date) ' Hay una entrada y salida que es correcta
        Dim HashEntradasSalidasDiasIncompletos As New HashSet(Of Date)
        Dim ListaDiasCorrectos As New List(Of String) ' Para rellenar la descripcion del sumatorio

        While filas.Read

            Dim datTempDiaRegFich As Date
            Dim bolEntradaDia As Boolean
            Dim bolSalidaDia As Boolean
            Dim datHoraEntradaDia As Date
            Dim datHoraSalidaDia As Date

            ' The day comes from the hora field, so a record whose exit falls after midnight still
            ' counts under the day of hora.
            datTempDiaRegFich = CDate(filas("hora")).Date
            bolEntradaDia = Not IsDBNull(filas("entrada"))
            bolSalidaDia = Not IsDBNull(filas("salida"))

            datHoraEntradaDia = Nothing
            datHoraSalidaDia = Nothing
            If bolEntradaDia Then datHoraEntradaDia = CDate(filas("entrada"))
            If bolSalidaDia Then datHoraSalidaDia = CDate(filas("salida"))

            ' 1.- Defino si es completo
            If bolEntradaDia AndAlso bolSalidaDia Then
                ' A day lands in the complete set if any of its records has both times, and in the
                ' incomplete set if any lacks one, so the same day can be counted in both.
                HashEntradasSalidasDiasCompletos.Add(datTempDiaRegFich)
            Else
                HashEntradasSalidasDiasIncompletos.Add(datTempDiaRegFich)

                If Not bolEntradaDia AndAlso bolSalidaDia Then
                    ListaDiasCorrectos.Add("El " & datTempDiaRegFich.ToString(My.Resources.dd_MM_yyyy) & My.Resources.Loquedeae_sin_reg_entrad)
                ElseIf bolEntradaDia AndAlso Not bolSalidaDia Then
                    ListaDiasCorrectos.Add("El " & datTempDiaRegFich.ToString(My.Resources.dd_MM_yyyy) & My.Resources.Loquedeae_sin_reg_salid)
                Else
                    ' Reached when a record has neither an entry nor an exit time.
                    ListaDiasCorrectos.Add("El " & datTempDiaRegFich.ToString(My.Resources.dd_MM_yyyy) & My.Resources.Loquedeae_sin_reg_entrad_y_s)
                End If
            End If

            ' 2.- Calculo cuanto tiempo hay que sumar en este día
            Dim lnTempSegundosSumarEsteDia As Long = 0
            If bolEntradaDia AndAlso bolSalidaDia Then
                ' Entry 08:00 and exit 14:30 give 23400 seconds.
                lnTempSegundosSumarEsteDia = DateDiff(DateInterval.Second, datHoraEntradaDia, datHoraSalidaDia)
            ElseIf sbmostrarsegundos Then
                If bolEntradaDia AndAlso Not bolSalidaDia Then
                    Dim horadeldiasgte As New Date(1899, 12, 30, 23, 59, 59)
                    lnTempSegundosSumarEsteDia =
                   DateDiff(DateInterval.Second, datHoraEntradaDia, horadeldiasgte)
                End If
                If Not bolEntradaDia AndAlso bolSalidaDia Then
                    Dim horadeldia As New Date(1899, 12, 30, 0, 0, 0)
                    lnTempSegundosSumarEsteDia =
                    DateDiff(DateInterval.Second, horadeldia, datHoraSalidaDia)
                End If
            Else
                lnTempSegundosSumarEsteDia = 0
            End If
            ' An exit earlier than its entry would give a negative span. It is clamped to 0 so it
            ' cannot reduce the day's total.
            If lnTempSegundosSumarEsteDia < 0 Then lnTempSegundosSumarEsteDia = 0

            ' 3.- Añado este tiempo al sumatorio del día
            If Not DicDiasTrabajados.ContainsKey(datTempDiaRegFich) Then
                ' The key is created at 0 first so the += below has an entry to add to.
                DicDiasTrabajados(datTempDiaRegFich) = 0 ' Si es la primera entrada de este día
            End If

            ' Ahora PUEDO dereferenciar sin problema
            DicDiasTrabajados(datTempDiaRegFich) += lnTempSegundosSumarEsteDia
        End While
        filas.Close()

        ' FIN LEER FICHAJES: ahora en la lista de días
        For Each QFichInvDia As System.Data.DataRow In metabla.Rows
            If Not IsDBNull(QFichInvDia.Item("dia")) Then
                ' The dia column holds ToShortDateString text, so CDate turns it back to a date
                ' under the same culture to match the dictionary keys.
                Dim diaTemporal As Date = CDate(QFichInvDia.Item("dia"))
                Dim datTempDia As Date = diaTemporal.Date
                If DicDiasTrabajados.ContainsKey(datTempDia) Then
                    Dim lnTempSumaSegundosDia As Long
                    lnTempSumaSegundosDia = DicDiasTrabajados(datTempDia)

                    ' 23400 seconds gives 6 hours, 30 minutes and 6.5 decimal hours. \ is integer
                    ' division, so leftover seconds are dropped from the text.
                    Dim lnHoras As Long = lnTempSumaSegundosDia \ 3600
                    Dim lnMinutos As Long = (lnTempSumaSegundosDia Mod 3600) \ 60

                    Dim bdTempHoras2Decimales As Double
                    bdTempHoras2Decimales = Math.Round(lnTempSumaSegundosDia / 3600, 2)

                    QFichInvDia.Item("horas") = bdTempHoras2Decimales
                    QFichInvDia.Item("fecha_hora") = CStr(lnHoras) & My.Resources.Horas_y & CStr(lnMinutos) & My.Resources.Minutos
                End If
            End If
        Next

        ' All rows were added in this call and are still in the Added state, including those
        ' changed in the loop above, so Update inserts each of them with its final values.
        AD.Update(metabla)

        ' Mostrar el total de horas trabajadas
        Dim lnTempSumaSegundosTotales As Long = 0
        ' Sums every day returned by the query, not only the days that have a row in metabla.
        For Each bdTempSegundosDia As KeyValuePair(Of Date, Long) In DicDiasTrabajados
            lnTempSumaSegundosTotales += bdTempSegundosDia.Value
        Next
        Dim bdTempTotalHorasHasta1Decimales As Double
        bdTempTotalHorasHasta1Decimales = Math.Round(lnTempSumaSegundosTotales / 3600, 2)

        ' Ahora en los otros hashtable hay días sin dobles entradas que no son completos
        Dim numDiasCompletos As Integer
        numDiasCompletos = HashEntradasSalidasDiasCompletos.Count()
        Dim numDiasIncompletos As Integer
        numDiasIncompletos = HashEntradasSalidasDiasIncompletos.Count()

        Dim bdTempHorasMedioDiaTrabajado As Double = 0
        If numDiasCompletos > 0 Then
            ' Total hours divided by complete days: 13 hours over 2 days gives 6.5. With no
            ' complete days the division is skipped and the average stays 0.
            bdTempHorasMedioDiaTrabajado = Math.Round(bdTempTotalHorasHasta1Decimales / numDiasCompletos, 2)
        End If

        Dim stringdiasaanadir As String
        If ListaDiasCorrectos.Count > 0 Then
            ' Distinct drops repeated messages when one day has several records with the same
            ' missing time.
            stringdiasaanadir = String.Join(", ", ListaDiasCorrectos.Distinct.ToArray)
        Else
            stringdiasaanadir = My.Resources.No_hay_dias_que_reclamar
        End If

        ' 1: 10 horas trabajadas 
        ClsBD.GrabacionBD(My.Resources.del_horasimputparadatostrab & QuitarComillaSimple(My.Resources.daTOTAL_h_t & bdTempTotalHorasHasta1Decimales.ToString(My.Resources.number_N2)) & My.Resources.pMMM)
        ' 2: 5 días completos 
        ClsBD.GrabacionBD(My.Resources.del_horasimputparadatostrab &
                          QuitarComillaSimple(My.Resources.daMEDIA_d & CStr(numDiasCompletos)) & My.Resources.pMMM)
        ' 3: 5.5 media de horas trabajadas por día
        ClsBD.GrabacionBD(My.Resources.del_horasimputparadatostrab &
                          QuitarComillaSimple(My.Resources.daBIEN_d & bdTempHorasMedioDiaTrabajado.ToString(My.Resources.number_N2)) & My.Resources.pMMM)
        ' 4: 3 días incompletos sin fichajes de entrada o salida 
        ClsBD.GrabacionBD(My.Resources.del_horasimputparadatostrab &
                          QuitarComillaSimple(My.Resources.daMAL_d & CStr(numDiasIncompletos)) & My.Resources.pMMM)
        ' 5: El 1 de Agosto de 2012 no se registró la hora de salida (el 11 Agosto...
        ClsBD.GrabacionBD(My.Resources.del_horasimputparadatostrab &
                          QuitarComillaSimple(My.Resources.daD_m & stringdiasaanadir) & My.Resources.pMMM)
        ' Finalmente las opciones comunes
        ClsBD.GrabacionBD(My.Resources.del_horasimputparadatostrab & QuitarComillaSimple(CadenaBDGeneral) &
                          My.Resources.pN & desde.ToShortDateString & "" &
                          hasta.ToShortDateString & My.Resources.horasCONFIG_parahuecos1 &
                          desde.ToShortDateString & My.Resources.f_ &
                          hasta.ToShortDateString & My.Resources.pMMM)
        ' titulogrupo
        ClsBD.GrabacionBD(My.Resources.horasCONFIG_parahuecos2 & QuitarComillaSimple(TituloListado) & "")

    End Sub

    ''' <summary>
    ''' Turns single quotes into double quotes so the text can be placed inside single-quoted
    ''' literals in the concatenated statements. Nothing becomes an empty string.
    ''' </summary>
    Private Function QuitarComillaSimple(cadena As String) As String ' Para usar las funciones de grabar
        Return If(cadena Is Nothing, "", cadena.Replace(Chr(39), Chr(34)))
    End Function
#End Region

End Class
