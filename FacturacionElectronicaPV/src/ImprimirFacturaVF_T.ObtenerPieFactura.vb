' Looks up the footer text of one invoice. It maps the invoice type to a table name through a
' Select Case over encoded string values, then builds query text from fixed fragments, that table
' name and the invoice ID. It runs the query through the shared conexionDatos connection and reads
' the first row. It returns one column of that row, or an empty string when there is no row or the
' value is null.
Partial Public Class ImprimirFacturaVF_T
    ''' <summary>
    ''' Is not assigned in this part of the class, so it must already be set before
    ''' f_Obtener_Pie_Factura runs.
    ''' </summary>
    Private conexionDatos As ConexionNet

#Region "qr"

    Private Function f_Obtener_Pie_Factura(ByVal p_ID_Factura As Long, ByVal p_Tipo_Factura As String) As String

        Dim pieFactura As String = ""

        ' This default is kept for any type that matches no Case, because Case Else changes
        ' nothing.
        Dim tablaReferencia As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97607)
        Select Case p_Tipo_Factura
            Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(24168)
                tablaReferencia = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97607)

            ' These types all read from the same table.
            Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8426),
                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(57559),
                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97626),
                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(57643),
                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(57598)
                tablaReferencia = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97643)

            Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97629),
                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37722),
                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(57564)
                tablaReferencia = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97662)

            Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(57605),
                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97634)
                tablaReferencia = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97679)
            Case Else
        End Select

        ' The numeric ID is appended directly, with no quoting, as the last piece of the query
        ' text.
        Dim consulta As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97714) & tablaReferencia &
                                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97767) & p_ID_Factura
        Using lector As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(consulta)

        ' Only the first row is used; any further rows are ignored.
        If lector.Read = True Then
            If Not IsDBNull(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97800))) Then
                pieFactura = CStr(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(97827)))
            End If
        End If
        End Using

        ' Never Nothing; callers get "" when no footer was found.
        Return pieFactura

    End Function
#End Region

End Class
