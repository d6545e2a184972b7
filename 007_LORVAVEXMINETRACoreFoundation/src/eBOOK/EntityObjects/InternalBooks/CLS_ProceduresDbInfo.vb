' Holds a stored-procedure entry: a code, a name and a description, the procedure to run, an
' interactive-mode flag and a confirmation message. DataBaseFieldNames maps each property to its
' column.
Namespace eBook.EntityObjects.InternalBooks

    Public Class CLS_ProceduresDbInfo

#Region " Declaraciones de Variables "

#End Region

#Region " Declaraciones de Tipos "


#End Region

#Region " Propiedades "
        '(Num_doc, Code, Name, Description, StoredProcedure, InteractiveMode, ConfirmthionMessage)
        Public Property Id As Integer
        Public Property Code As String
        Public Property Name As String
        Public Property Description As String
        Public Property StoredProcedure As String
        Public Property InteractiveMode As Boolean
        ''' <summary>
        ''' The column constant for this property is DataBaseFieldNames.ConfirmationMessage; the two
        ''' names differ, so mapping by matching names will not pair them.
        ''' </summary>
        Public Property ConfirmationMenssage As String

#End Region

#Region "Estructura de la tabla"

        Public Class DataBaseFieldNames

            Public Const Id As String = "NUM_DOC"
            Public Const Code As String = "Code"
            Public Const Name As String = "Name"
            Public Const Description As String = "Description"
            Public Const StoredProcedure As String = "StoredProcedure"
            Public Const InteractiveMode As String = "InteractiveMode"
            Public Const ConfirmationMessage As String = "ConfirmationMessage"

        End Class


#End Region

    End Class
End Namespace
