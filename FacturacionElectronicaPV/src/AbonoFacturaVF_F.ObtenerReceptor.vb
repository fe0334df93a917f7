' Builds the credit note's recipient from the client data stored for invoice num_factura,
' substituting placeholder values for null or missing fields, and records the phone, email and
' whether a real phone was found in shared fields for later use.
Imports FacturacionElectronicaPV.FacturarPV_F

Partial Public Class AbonoFacturaVF_F

    Private num_factura As Integer
    Private tlf_cliente As String
    Private email_cliente As String
    ''' <summary>
    ''' False when the phone was empty or no row matched; every call to ObtenerReceptor overwrites
    ''' it.
    ''' </summary>
    Private validado_cliente As Boolean

    Private Function ObtenerReceptor() As ReceptorPV

        Dim receptor As ReceptorPV = Nothing

        ' The number is appended straight onto the setting's text, so invoice 42 ends the query
        ' with "42".
        Dim consulta As String = My.MySettings.Default.Fconsulta_num_factura & num_factura

        Dim data As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)

        ' Only the first returned row is used.
        If data.Read Then

            tlf_cliente = IIf(IsDBNull(data("telefono_cliente")), "", data("telefono_cliente"))
            email_cliente = "cliente@correo.example"
            validado_cliente = True
            ' An empty or null phone gets the placeholder and marks the client unvalidated.
            If tlf_cliente.Length < 1 Then
                tlf_cliente = "900000000"
                validado_cliente = False
            End If

            Dim razon_social As String = IIf(IsDBNull(data("nombre_cliente")), "", data("nombre_cliente"))

            receptor = New ReceptorPV(razon_social.Trim, email_cliente, tlf_cliente, _
                                  "NIFNOCLIENTE", _
                                  IIf(IsDBNull(data("ciudad_Vfinal")), "LOCNOCLIENTE", data("ciudad_Vfinal")), _
                                  IIf(IsDBNull(data("pais_Vfinal")), "PROVNOCLIENTE", data("pais_Vfinal")), _
                                  IIf(IsDBNull(data("codigo_postal_Vfinal")), "", data("codigo_postal_Vfinal")), _
                                  IIf(IsDBNull(data("direccion_Vfinal")), "", data("direccion_Vfinal")), _
                                  False, "")

        Else
            validado_cliente = False
            ' No matching row yields an all-placeholder recipient.
            receptor = New ReceptorPV("NOMNOCLIENTE", "cliente@correo.example", "900000000", "NIFNOCLIENTE", "LOCNOCLIENTE", "PROVNOCLIENTE", "", "", False, "")
        End If

        Return receptor

    End Function


End Class
