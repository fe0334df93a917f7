' Holds shared order-dispatch state and helpers: company settings read from the database,
' touch-panel buttons for suppliers, and the routine that prints an order to a file and emails it.
' LoadSettings fills CompanyName, StoreId and EmailEnabled. PrintAndSendOrder builds its output
' path from CompanyName, so LoadSettings should run first; until then CompanyName is Nothing,
' which String.Concat treats as empty. Query texts, column names and most numeric values are read
' at run time from TextResourceReader and BinaryDataReader. Each database helper opens an
' OleDbDataReader through ConexionBD, reads at most one row and closes the reader.
Imports Pedidos
Imports System.Data.OleDb
Imports System.IO
Imports ConexionBD
Imports Utilidades

Namespace Global.OrderDispatch
Module OrderDispatchModule

    Public Const OptionOne As Integer = 1
    Public Const OptionThree As Integer = 3
    Public Const OptionFour As Integer = 4
    Public Const OptionTen As Integer = 10

    Public EmployeePermissions As PermisosEmpleado.PermisosEmpleado
    Public StoredLimit As Integer
    Public ReportCopies As Integer
    Public CompanyName As String
    ''' <summary>
    ''' These start from values read when the module is first used. LoadSettings overwrites
    ''' EmailEnabled whenever a row is found, but overwrites StoreId only when its column is not
    ''' null.
    ''' </summary>
    Public EmailEnabled As Boolean = (BinaryDataReader.ReadInt32(20556) <> 0)
    Public StoreId As Integer = BinaryDataReader.ReadInt32(20560)
    Public ReportFolderName As String = TextResourceReader.ReadString(6695)

    'carga la configuracion de la empresa
    Public Sub LoadSettings(ByVal cbd As ConexionBD.ConexionBD)

        Dim consulta As String = TextResourceReader.ReadString(41410)
        Dim dr As OleDbDataReader = cbd.ConsultaBD(consulta)
        ' Only the first row is used. If the query returns no rows, every field keeps its earlier
        ' value.
        If dr.Read Then
            ' IIf evaluates both branches, so the column is read even when it is null; a null
            ' becomes an empty string.
            CompanyName = IIf(IsDBNull(dr(TextResourceReader.ReadString(7002))), "", dr(TextResourceReader.ReadString(7002)))
            If Not IsDBNull(dr(TextResourceReader.ReadString(41529))) Then StoreId = dr(TextResourceReader.ReadString(41529))
            EmailEnabled = dr(TextResourceReader.ReadString(41554))
        End If
        dr.Close()

    End Sub

    'crea un boton con los datos del proveedor
    Friend Function CreateSupplierButton(ByVal proveedor As Proveedor, _
                                         ByVal pos As Integer) As PanelTactil.ObjetoPanel

        Dim objetoPanel As New PanelTactil.ObjetoPanel

        objetoPanel.VisibleLabel = (BinaryDataReader.ReadInt32(20416) <> 0)
        objetoPanel.ColorMarcoBoton = Color.Silver
        ' The button's position modulo a configured count picks the color, so consecutive buttons
        ' cycle through the colors that GetButtonColor maps.
        objetoPanel.ColorBoton = GetButtonColor(pos Mod BinaryDataReader.ReadInt32(20420))
        objetoPanel.AlineacionTextoLabel = BinaryDataReader.ReadInt32(20424)
        objetoPanel.ColorLetraLabel = Color.WhiteSmoke
        objetoPanel.ModoTamañoImagenPictureBox = BinaryDataReader.ReadInt32(20428)
        objetoPanel.FuenteTextoBoton = New Font(TextResourceReader.ReadString(80), BinaryDataReader.ReadSingle(20432), CType(BinaryDataReader.ReadInt32(20436), FontStyle))
        objetoPanel.TextoBoton = proveedor.nombre

        objetoPanel.Anchor = BinaryDataReader.ReadInt32(20440)

        ' The whole supplier object is stored on the button, not just the name shown in
        ' TextoBoton.
        objetoPanel.Valor = proveedor

        Return objetoPanel

    End Function

    'devuelve un color concreto en función del valor pasado
    Function GetButtonColor(ByVal n As Object) As Color

        ' n is compared against four configured integers. If none matches, nothing is assigned and
        ' the function returns the default Color, which is Color.Empty.
        Select Case n
            Case BinaryDataReader.ReadInt32(20444)
                GetButtonColor = Color.Silver
            Case BinaryDataReader.ReadInt32(20452)
                GetButtonColor = Color.LightGray
            Case BinaryDataReader.ReadInt32(20460)
                GetButtonColor = Color.Gainsboro
            Case BinaryDataReader.ReadInt32(20468)
                GetButtonColor = Color.WhiteSmoke
        End Select

    End Function

    Friend Sub PrintAndSendOrder(ByVal cbd As ConexionBD.ConexionBD, _
                                 ByVal utilidades As Utilidades.Utilidades1, _
                                 ByVal numPedido As Long, ByVal dist As Proveedor, _
                                 ByVal datosCorreo As String, ByVal nombreContacto As String, _
                                 ByVal posicionEspera As Point, ByVal tamEspera As Size)


        ' Printing and sending happen only when the address text is longer than a configured
        ' length. Otherwise a message box names the supplier and nothing is printed or updated.
        If datosCorreo.Length > BinaryDataReader.ReadInt32(20476) Then

            ' The path is six pieces joined with no separators added: the startup folder, a
            ' configured text, the company name, a configured text, the order number and a final
            ' configured text. For example, order 1234 for company Acme puts "Acme" and "1234"
            ' between the fixed texts, in that order.
            Dim rutaDoc As String() = StringArrayFactory.CreateArray(BinaryDataReader.ReadInt32(20480))
            rutaDoc(BinaryDataReader.ReadInt32(20484)) = Application.StartupPath
            rutaDoc(BinaryDataReader.ReadInt32(20488)) = TextResourceReader.ReadString(41587)
            rutaDoc(BinaryDataReader.ReadInt32(20492)) = CompanyName
            rutaDoc(BinaryDataReader.ReadInt32(20496)) = TextResourceReader.ReadString(41604)
            rutaDoc(BinaryDataReader.ReadInt32(20500)) = CStr(numPedido)
            rutaDoc(BinaryDataReader.ReadInt32(20504)) = TextResourceReader.ReadString(41607)
            Dim nomArchivo As String = String.Concat(rutaDoc)

            Dim imprimirPedido As New MostrarReport(tamEspera, posicionEspera)

            ' The report receives both the supplier's own name and the name looked up from its
            ' code through GetSupplierNameById, plus the current time and the target file path.
            imprimirPedido.ImprimirPedido(cbd, numPedido, dist.nombre, GetSupplierNameById(cbd, CLng(dist.codigo)), _
                                          Date.Now, _
                                          CStr(BinaryDataReader.ReadInt32(20508) <> 0), _
                                          BinaryDataReader.ReadInt32(20512) <> 0, _
                                          nomArchivo)
            ' This loop waits for the report file without a timer. The condition turns j < limit
            ' into 1 or 0 and compares it with another configured value, so it stops on that test
            ' or as soon as the file exists. The start, step and limit are all configured values.
            Dim j As Long = BinaryDataReader.ReadInt32(20516)
            Do Until (If(j < BinaryDataReader.ReadInt32(20524), 1, 0) = BinaryDataReader.ReadInt32(20528)) Or File.Exists(nomArchivo)
                j += BinaryDataReader.ReadInt32(20520)
            Loop

            ' If the file never appeared, no email is sent and execution continues silently to the
            ' database update.
            If File.Exists(nomArchivo) Then
                ' GetEmailFlag chooses between two mail senders. Both receive the same file,
                ' address, supplier and contact, and the same wait-window position and size.
                If GetEmailFlag(cbd) Then
                    Dim enviarDocumento As New ServicioCorreos.EnviarCorreo(cbd, utilidades)
                    enviarDocumento.posicionEspera = posicionEspera
                    enviarDocumento.tamEspera = tamEspera
                    enviarDocumento.nomArchivo = nomArchivo
                    enviarDocumento.destinatario = datosCorreo
                    enviarDocumento.nomProveedor = dist.nombre
                    enviarDocumento.nomContacto = nombreContacto
                    enviarDocumento.EnviarPedido()
                Else
                    Dim enviarDocumento As New EnvioEmail.EnviarCorreo(cbd, utilidades)
                    enviarDocumento.posicionEspera = posicionEspera
                    enviarDocumento.tamEspera = tamEspera
                    enviarDocumento.nomArchivo = nomArchivo
                    enviarDocumento.destinatario = datosCorreo
                    enviarDocumento.nomProveedor = dist.nombre
                    enviarDocumento.nomContacto = nombreContacto
                    enviarDocumento.EnviarPedido()
                End If


            End If

            ' This update runs whether or not the file was found or the mail was sent. Its last
            ' argument ends with the order number.
            cbd.Update_BD_Local(TextResourceReader.ReadString(13102), TextResourceReader.ReadString(41616), TextResourceReader.ReadString(13152) & CStr(numPedido))

        Else

            MsgBox(TextResourceReader.ReadString(41635) & _
                                             dist.nombre & _
                                             TextResourceReader.ReadString(41662), _
                                             BinaryDataReader.ReadInt32(20532), TextResourceReader.ReadString(41769))


        End If


    End Sub

    'consulta en la BD si utiliza el envio de emails por servidor SMTP
    Public Function GetEmailFlag(ByVal cbd As ConexionBD.ConexionBD)
        ' The row's contents are never read. The result depends only on whether the query returns
        ' a row: if it does, the second configured value replaces the first. With no declared
        ' return type, the function returns Object.
        Dim usaSMTP As Boolean = (BinaryDataReader.ReadInt32(20536) <> 0)
        Dim dr As OleDbDataReader = cbd.ConsultaBD(TextResourceReader.ReadString(41806))

        If dr.Read Then
            usaSMTP = (BinaryDataReader.ReadInt32(20540) <> 0)
        End If

        dr.Close()

        Return usaSMTP

    End Function

    Public Function LookupClientName(ByVal cbd As ConexionBD.ConexionBD, _
                                     ByVal numDistribuidor As Long, _
                                     ByRef nomContacto As String) As String

        ' Both outputs start empty, so when no row matches, the caller gets "" for the returned
        ' value and for nomContacto.
        nomContacto = ""
        Dim servidor As String = ""
        Dim consulta As String = TextResourceReader.ReadString(41970) & CStr(numDistribuidor)

        ' The client filter is added only when idCliente exceeds a configured value. The store
        ' filter is nested inside it, so a store is never filtered without a client.
        If cbd.idCliente > BinaryDataReader.ReadInt32(20544) Then
            consulta &= TextResourceReader.ReadString(26482) & CStr(cbd.idCliente)
            If cbd.tienda > BinaryDataReader.ReadInt32(20548) Then
                consulta &= TextResourceReader.ReadString(6932) & CStr(cbd.tienda)
            End If
        End If

        Dim dr As OleDbDataReader = cbd.ConsultaBD(consulta)

        If dr.Read Then
            servidor = IIf(IsDBNull(dr(TextResourceReader.ReadString(42102))), "", dr(TextResourceReader.ReadString(42102)))
            nomContacto = IIf(IsDBNull(dr(TextResourceReader.ReadString(42129))), "", dr(TextResourceReader.ReadString(42129)))
        End If

        dr.Close()

        Return servidor

    End Function

    Friend Function GetSupplierNameById(ByVal cbd As ConexionBD.ConexionBD, ByVal c As Long) As String

        Dim devolver As String = ""

        ' Codes at or below a configured value skip the database and return "". This is also why
        ' the reader is opened and closed only inside this branch.
        If c > BinaryDataReader.ReadInt32(20552) Then

            Dim consulta As String = TextResourceReader.ReadString(42152) & CStr(c)
            Dim dr As OleDbDataReader = cbd.ConsultaBD(consulta)

            If dr.Read Then
                devolver = IIf(IsDBNull(dr(TextResourceReader.ReadString(42249))), "", dr(TextResourceReader.ReadString(42249)))

            End If
            dr.Close()
        End If

        Return devolver

    End Function

End Module
End Namespace
