' Reads payment amounts and receipt numbers from the database through conexionDatos for one row
' (renglon) or payment id. Each method builds its SQL text from strings fetched by numeric key
' from CadenasCifradas, plus the payment type or id, and uses only the first row returned.
' ObtenerPagoPorTipo calls ObtenerPagoSubtipo only after finding a positive amount, and passes the
' subtype back through its ByRef argument. The amount methods turn a missing row, DBNull or any
' caught exception into 0.
Imports System.Web
Imports System.Math
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Management


Partial Public Class Imprimir_T

    ''' <summary>
    ''' pagoSubtipo is written only when the amount read is above zero; for an amount of 0, DBNull
    ''' or no row it keeps whatever the caller passed in, so callers should initialise it.
    ''' </summary>
    Private Function ObtenerPagoPorTipo(ByVal tipoPago As String, ByVal renglon As Int64, ByRef pagoSubtipo As Integer) As Double

        Dim total As Double = 0
        Try
            ' Single quotes in tipoPago are doubled so the value stays inside its SQL string
            ' literal; renglon is appended as its numeric text.
            Dim sql As String = CadenasCifradas.Obtener(51136) & Replace(tipoPago, "'", "''") & CadenasCifradas.Obtener(36289) & renglon
            Dim reader As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                If Not IsDBNull(reader.Item(0)) Then
                    ' The first column is implicitly converted to Double; a non-numeric value
                    ' throws and falls to the Catch, giving 0.
                    total = reader.Item(0)
                    If total > 0 Then
                        pagoSubtipo = ObtenerPagoSubtipo(renglon, tipoPago)
                    End If
                End If
            End If
            reader.Close()
        Catch ex As Exception
            total = 0

        End Try
        Return total

    End Function

    ''' <summary>
    ''' The subtype text defaults to one lookup string and switches to another when the lowercased
    ''' tipoPago equals the 87981 string, so the same row can give different results per payment
    ''' type.
    ''' </summary>
    Private Function ObtenerPagoSubtipo(renglon As Int64, tipoPago As String) As Double
        Dim subtipo As String = CadenasCifradas.Obtener(51197)
        If tipoPago.ToLower = CadenasCifradas.Obtener(87981) Then subtipo = CadenasCifradas.Obtener(51238)
        Dim total As Double = 0
        Try
            Dim sql As String = CadenasCifradas.Obtener(51277) & subtipo & CadenasCifradas.Obtener(14603) & renglon
            Dim reader As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                If Not IsDBNull(reader.Item(0)) Then
                    total = reader.Item(0)
                End If
            End If
            reader.Close()
        Catch ex As Exception
            total = 0
        End Try
        Return total

    End Function

    ''' <summary>
    ''' Returns 0 at once unless the lowercased tipoPago equals the 10649 or the 87981 string; only
    ''' then is the amount queried.
    ''' </summary>
    Private Function ObtenerPagoCheque(ByVal tipoPago As String, ByVal renglon As Int64) As Double

        Dim total As Double = 0
        Dim tipo As String = CadenasCifradas.Obtener(10649)

        Try
            'verificamos si no hay efectivo
            If tipoPago.ToLower <> tipo And tipoPago.ToLower <> CadenasCifradas.Obtener(87981) Then Return 0
            Dim sql As String = CadenasCifradas.Obtener(132182) & Replace(tipoPago, "'", "''") & CadenasCifradas.Obtener(36289) & renglon
            Dim reader As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                If Not IsDBNull(reader.Item(0)) Then
                    total = reader.Item(0)
                End If
            End If
            reader.Close()
        Catch ex As Exception
            total = 0
        End Try
        Return total

    End Function
    ''' <summary>
    ''' Qualifies only for the 10649 type, and the query filters by renglon alone, not by tipoPago.
    ''' </summary>
    Private Function ObtenerReembolsoCheque(ByVal tipoPago As String, ByVal renglon As Int64) As Double

        Dim total As Double = 0
        Dim tipo As String = CadenasCifradas.Obtener(10649)

        'verificamos que sea cheque procesado
        If Not tipoPago.ToLower = tipo Then Return 0

        Try

            Dim sql As String = CadenasCifradas.Obtener(51534) & renglon
            Dim reader As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                If Not IsDBNull(reader.Item(0)) Then
                    total = reader.Item(0)
                End If
            End If
            reader.Close()
        Catch ex As Exception
            total = 0
        End Try
        Return total

    End Function


    ''' <summary>
    ''' Compares tipoPago exactly, with no lowercasing, unlike the methods above; any other type
    ''' returns "". There is no Try, so database errors reach the caller.
    ''' </summary>
    Private Function ObtenerNumeroRecibo(ByVal idPago As Int64, ByVal tipoPago As String) As String

        Dim numRecibo As String = ""
        Dim sql As String = ""

        If tipoPago = CadenasCifradas.Obtener(24168) Then

            sql = CadenasCifradas.Obtener(132243) & idPago

            Dim reader As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                ' IIf evaluates both branches, so the column is read either way; DBNull becomes
                ' "".
                numRecibo = IIf(IsDBNull(reader.Item(CadenasCifradas.Obtener(65813))), "", reader.Item(CadenasCifradas.Obtener(65813)))

                'en ocasiones el recibo lo capturan ene fecha_cobro
                If numRecibo.Length = 0 AndAlso Not IsDBNull(reader.Item(CadenasCifradas.Obtener(97800))) Then numRecibo = reader.Item(CadenasCifradas.Obtener(97800))
            End If
            reader.Close()



        ElseIf tipoPago = CadenasCifradas.Obtener(8426) Then ' si es cheque procesado el registro de los datos del cheque se realizaron en la tabla treembolso


            ' This branch uses a different query keyed by idPago and reads only the 97800 column,
            ' the fallback column of the branch above.
            sql = CadenasCifradas.Obtener(132375) & idPago

            Dim reader As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                numRecibo = reader.Item(CadenasCifradas.Obtener(97800))
            End If
            reader.Close()

        End If

        Return numRecibo

    End Function


End Class
