''' <summary>
''' Plain data object with no behavior of its own: every String property starts as String.Empty, so
''' a new instance never returns Nothing for them, while the Integer properties Id, nVar and Renglon
''' start at zero and Print_Row starts at False.
''' </summary>
Public Class CLS_DashBoardOperationConfig

    Public Property Id As Integer
    Public Property Encabezado As String = String.Empty
    Public Property CNivelD As String = String.Empty
    Public Property Departamento As String = String.Empty
    Public Property Oper1 As String = String.Empty
    Public Property Oper2 As String = String.Empty
    Public Property Oper3 As String = String.Empty
    Public Property Print_Row As Boolean
    Public Property C100 As String = String.Empty
    Public Property D100 As String = String.Empty
    Public Property nVar As Integer
    Public Property Renglon As Integer
    Public Property Anexo As String = String.Empty
    Public Property CampoCrystal1 As String = String.Empty
    Public Property CampoCrystal2 As String = String.Empty
    Public Property CampoCrystal3 As String = String.Empty
    Public Property CuentaContable As String = String.Empty
End Class
