<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportacion
    Inherits System.Windows.Forms.Form

    Private _utilidades As Utilidades.Utilidades1
    Private _databasePath As String
    Private _targetTable As String
    Private _connection As System.Data.OleDb.OleDbConnection

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lbOrigen As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents frProductos As System.Windows.Forms.Panel
    Friend WithEvents picNO_ProdCBarras As System.Windows.Forms.PictureBox
    Friend WithEvents picOk_ProdCBarras As System.Windows.Forms.PictureBox
    Friend WithEvents cmdProd_CBarras As System.Windows.Forms.Button
    Friend WithEvents picNO_ProdStock As System.Windows.Forms.PictureBox
    Friend WithEvents picOk_ProdStock As System.Windows.Forms.PictureBox
    Friend WithEvents cmdProd_Stock As System.Windows.Forms.Button
    Friend WithEvents picNO_ProdCoste As System.Windows.Forms.PictureBox
    Friend WithEvents picOk_ProdCoste As System.Windows.Forms.PictureBox
    Friend WithEvents cmdProd_Coste As System.Windows.Forms.Button
    Friend WithEvents picNO_ProdImpuesto As System.Windows.Forms.PictureBox
    Friend WithEvents picOk_ProdImpuesto As System.Windows.Forms.PictureBox
    Friend WithEvents cmdProd_Impuesto As System.Windows.Forms.Button
    Friend WithEvents picNO_ProdPrecio As System.Windows.Forms.PictureBox
    Friend WithEvents picOk_ProdPrecio As System.Windows.Forms.PictureBox
    Friend WithEvents cmdProd_Precio As System.Windows.Forms.Button
    Friend WithEvents picNo_ProdNombre As System.Windows.Forms.PictureBox
    Friend WithEvents picOk_ProdNombre As System.Windows.Forms.PictureBox
    Friend WithEvents cmdProd_Nombre As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdImportar As System.Windows.Forms.Button
    Friend WithEvents frProgreso As System.Windows.Forms.Panel
    Friend WithEvents progreso As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblImportacionFinalizada As System.Windows.Forms.Label
    Friend WithEvents frClientes As System.Windows.Forms.Panel
    Friend WithEvents picNo_Provincia As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Provincia As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Provincia As System.Windows.Forms.Button
    Friend WithEvents picNo_Poblacion As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Poblacion As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Poblacion As System.Windows.Forms.Button
    Friend WithEvents picNo_Direccion As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Direccion As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Direccion As System.Windows.Forms.Button
    Friend WithEvents picNo_Email As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Email As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Email As System.Windows.Forms.Button
    Friend WithEvents picNo_Movil As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Movil As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Movil As System.Windows.Forms.Button
    Friend WithEvents picNo_Telefono As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Telefono As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Telefono As System.Windows.Forms.Button
    Friend WithEvents picNo_Cif As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Cif As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Cif As System.Windows.Forms.Button
    Friend WithEvents picNo_Comercial As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Comercial As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Comercial As System.Windows.Forms.Button
    Friend WithEvents picNo_Nombre As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Nombre As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Nombre As System.Windows.Forms.Button
    Friend WithEvents picNo_Pais As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_Pais As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_Pais As System.Windows.Forms.Button
    Friend WithEvents picNO_CP As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_CP As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Cliente_CP As System.Windows.Forms.Button
    Friend WithEvents frServicios As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdNOServ_Codigo As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOKServ_Codigo As System.Windows.Forms.PictureBox
    Friend WithEvents cmdServ_Codigo As System.Windows.Forms.Button
    Friend WithEvents cmdNOServ_Impuesto As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOKServ_Impuesto As System.Windows.Forms.PictureBox
    Friend WithEvents cmdServ_Impuesto As System.Windows.Forms.Button
    Friend WithEvents cmdNOServ_Precio As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOKServ_Precio As System.Windows.Forms.PictureBox
    Friend WithEvents cmdServ_Precio As System.Windows.Forms.Button
    Friend WithEvents cmdNOServ_Descripcion As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOKServ_Descripcion As System.Windows.Forms.PictureBox
    Friend WithEvents cmdServ_Descripcion As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Private _extraButton As System.Windows.Forms.Button
End Class
