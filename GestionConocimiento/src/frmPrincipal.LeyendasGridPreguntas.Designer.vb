Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdAyuda As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents frLeyendaRespuesta As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents frLeyendaPregunta As Panel
    Friend WithEvents lblMovRespuesta As Label
    Friend WithEvents tmrMovimiento As Timer
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents lblMensajeEnviado As Label
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents indice As DataGridViewTextBoxColumn
    Friend WithEvents codPregunta As DataGridViewTextBoxColumn
    Friend WithEvents Pregunta As DataGridViewTextBoxColumn
    Friend WithEvents codRespuesta As DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As DataGridViewTextBoxColumn
    Friend WithEvents gridPreguntas As DataGridView
    Friend WithEvents colEliminarPregunta As DataGridViewImageColumn
    Friend WithEvents colIndicePregunta As DataGridViewTextBoxColumn
    Friend WithEvents colCodPregunta As DataGridViewTextBoxColumn
    Friend WithEvents colPreguntaTexto As DataGridViewTextBoxColumn
    Friend WithEvents colCodRespuestaPregunta As DataGridViewTextBoxColumn
    Friend WithEvents colDescripcionPregunta As DataGridViewTextBoxColumn
End Class
