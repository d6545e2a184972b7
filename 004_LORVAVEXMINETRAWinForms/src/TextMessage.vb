''' <summary>Message texts of the forms; String.Format puts the detail in {0}.</summary>
Public NotInheritable Class TextMessage
    Private Sub New()
    End Sub

    Public Const FORM_INITIALIZE_ERROR As String = "Error al iniciar la ventana: {0}"
    Public Const SAVE_RECORD_SUCCESSFUL As String = "El registro se guardó correctamente."
    Public Const PROCEDURE_ERROR As String = "Error en el procedimiento: {0}"
End Class
