' Stand-ins for this part's resources whose texts are not in the code (SQL pieces, table and field
' names): each returns "". The alarm sound is a blank placeholder (a silent sound).
Namespace My.Resources

    ''' <summary>
    ''' Module members are shared and reachable as My.Resources.Name. Each property here is a
    ''' read-only auto-property, so its value is fixed when the module's backing fields are
    ''' initialized and can't be reassigned at run time.
    ''' </summary>
    Friend Module Resources
        ''' <summary>
        ''' Each of these String properties returns the same text on every read. Nothing here adds
        ''' quoting, spacing or escaping, so a caller joining several of them into one statement
        ''' must supply any separators itself.
        ''' </summary>
        Friend ReadOnly Property AndIdCliente As String = ""
        Friend ReadOnly Property Campo_Cantidad As String = ""
        Friend ReadOnly Property Campo_Descuento As String = ""
        Friend ReadOnly Property Campo_Devuelto As String = ""
        Friend ReadOnly Property Campo_Entregado As String = ""
        Friend ReadOnly Property Campo_FormaPago As String = ""
        Friend ReadOnly Property Campo_IdClientesId As String = ""
        Friend ReadOnly Property Campo_Importe As String = ""
        Friend ReadOnly Property Campo_Precio As String = ""
        Friend ReadOnly Property Campo_Producto As String = ""
        Friend ReadOnly Property Campo_TotalConIva As String = ""
        Friend ReadOnly Property Campo_TotalSinIva As String = ""
        Friend ReadOnly Property CamposStock As String = ""
        Friend ReadOnly Property Cantidad As String = ""
        Friend ReadOnly Property CodigoInterno As String = ""
        Friend ReadOnly Property DefectoCantidad As String = ""
        Friend ReadOnly Property DefectoNumero As String = ""
        Friend ReadOnly Property Descuento As String = ""
        Friend ReadOnly Property Devuelto As String = ""
        Friend ReadOnly Property Entregado As String = ""
        Friend ReadOnly Property FROMStockWHEREIdCliente As String = ""
        Friend ReadOnly Property FormaPago As String = ""
        Friend ReadOnly Property INSERT_INTO_VALUES As String = ""
        Friend ReadOnly Property IdCliente As String = ""
        Friend ReadOnly Property IdCliente_Configuracion As String = ""
        Friend ReadOnly Property IdCliente_Ventas As String = ""
        Friend ReadOnly Property IdCliente_VentasLineas As String = ""
        Friend ReadOnly Property IdClientesId As String = ""
        Friend ReadOnly Property Igual As String = ""
        Friend ReadOnly Property InsertAmbClientes As String = ""
        Friend ReadOnly Property Precio As String = ""
        Friend ReadOnly Property Producto As String = ""
        Friend ReadOnly Property SELECTFROMWHEREIdClienteIgual As String = ""
        Friend ReadOnly Property SELECTStockWHERECodInterno As String = ""
        Friend ReadOnly Property SELECT_ As String = ""
        Friend ReadOnly Property SET_Stock_actual As String = ""
        Friend ReadOnly Property Stock_actual As String = ""
        Friend ReadOnly Property TablasCajaVentas As String = ""
        Friend ReadOnly Property TablasIdClientes As String = ""
        Friend ReadOnly Property TablasIdTienda As String = ""
        Friend ReadOnly Property TablasStock As String = ""
        Friend ReadOnly Property TablasStockLocal As String = ""
        Friend ReadOnly Property TablasVentas As String = ""
        Friend ReadOnly Property TablasVentasConfig As String = ""
        Friend ReadOnly Property TablasVentasLineas As String = ""
        Friend ReadOnly Property TiendaIdTienda As String = ""
        Friend ReadOnly Property TotalConIva As String = ""
        Friend ReadOnly Property TotalSinIva As String = ""
        Friend ReadOnly Property WHERECIGual As String = ""

        ''' <summary>
        ''' Unlike the String properties, this getter runs its body on every read, building a new
        ''' array and a new stream each time. Each caller therefore gets an independent stream at
        ''' position zero, owns it, and should dispose it once done.
        ''' </summary>
        Friend ReadOnly Property Alarm10 As System.IO.Stream
            Get
                ' A WAVE file with no samples: 8 kHz, 8 bits, one channel.
                Dim silencio As Byte() = {82, 73, 70, 70, 36, 0, 0, 0, 87, 65, 86, 69, 102, 109, 116, 32, 16, 0, 0, 0, 1, 0, 1, 0,
                                          64, 31, 0, 0, 64, 31, 0, 0, 1, 0, 8, 0, 100, 97, 116, 97, 0, 0, 0, 0}
                ' The MemoryStream wraps the array without copying it and can't grow, so a write
                ' past the array's length throws. Because the array is new on each call, changes
                ' made through one stream never show up in another.
                Return New System.IO.MemoryStream(silencio)
            End Get
        End Property

    End Module

End Namespace
