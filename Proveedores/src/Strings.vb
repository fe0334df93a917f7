''' <summary>
''' Texts, table and column names that the supplier screen reads by name: the grid's column names
''' (the same as the columns of table proveedores), the help document's place and the messages.
''' </summary>
Module Strings
    Public Const nombre_tabla As String = "proveedores"
    Public Const campo_nombre As String = "nombre"
    Public Const campo_cif As String = "cif"
    Public Const campo_buscanombre As String = "txtBuscaNombre"
    Public Const primer_contacto As String = "forpago"
    Public Const fichaCliente As String = "C.I.F. *:"

    Public Const COD_PROVEEDOR As String = "codigo_prov"
    Public Const NOMBRE_COMERCIAL As String = "nombre"
    Public Const CIF As String = "cif"
    Public Const TELEFONO As String = "telefono"
    Public Const NOMBRE_CONTACTO As String = "nomcontacto"
    Public Const APELLIDOS_CONTACTO As String = "nomcontacto"
    Public Const MOVIL As String = "movilcontacto"
    Public Const EMAIL As String = "emailcontacto"
    Public Const WEB As String = "web"
    Public Const DIRECCION As String = "direccion"
    Public Const POBLACION As String = "poblacion"
    Public Const PROVINCIA As String = "provincia"
    Public Const CP As String = "cp"
    Public Const PAIS As String = "pais"
    Public Const BANCO As String = "nombanco"
    Public Const IBAN As String = "iban"
    Public Const CUENTA_BANCO As String = "cuenta1"
    Public Const SWIFT As String = "swift"
    Public Const OBSERVACIONES As String = "observaciones"
    Public Const EMAIL2 As String = "email2"
    Public Const FACEBOOK As String = "facebook"
    Public Const TWITTER As String = "twitter"
    Public Const WHATSAPP As String = "whatsapp"
    Public Const LINE As String = "line"
    Public Const YOUTUBE As String = "youtube"
    Public Const IMAGENTPV As String = "color"
    Public Const IMAGEN As String = "imagen"

    Public Const espacio As String = " "
    Public Const carpeta_documentos As String = "\ayuda\"
    Public Const extension_documento As String = ".pdf"
    Public Const aviso As String = "Aviso"
    Public Const aviso_documento_no_existe As String = "No existe el archivo de ayuda: "
    Public Const aviso_documento_busque As String = "Debe crear dicho archivo y colocarlo en la carpeta:"
    Public Const aviso_borrado As String = "No se puede eliminar el proveedor"
    Public Const aviso_direccion As String = "La dirección debe empezar por http"
    Public Const aviso_direccion_correo As String = "No hay dirección de correo"
    Public Const web_facebook As String = "https://www.facebook.com"
    Public Const web_twitter As String = "https://twitter.com"
    Public Const web_youtube As String = "https://www.youtube.com"
    ''' <summary>The licence type that blocks deletion, as the other catalogue screens test it ("0").</summary>
    Public Const licModTemporal As Integer = 0
End Module

''' <summary>The form that stays current once the supplier screen closes: none.</summary>
Module SharedForms
    Public ReadOnly Property Current As frmPrincipal
        Get
            Return Nothing
        End Get
    End Property
End Module
