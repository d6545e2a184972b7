Imports LORVAVEX.EVRERA.GLOBAL

Namespace eBOOK.BusinessLayer

    ''' <summary>The fields of one template, in the order they were added.</summary>
    Public Class CLS_Template_Field_Collection
        Inherits List(Of CLS_Template_Fields)

        ''' <summary>
        ''' The stored fields of a template, for the help that lists them; ProgramCode names the
        ''' program asking, for the error message.
        ''' </summary>
        Public Shared Function getTemplateFields_SimpleHelp(ByVal TemplateId As Integer, ByVal ProgramCode As String) As CLS_Template_Field_Collection
            Try
                Return CLS_Template_Fields.FindBy(New CLS_Template_Fields With {.TemplateId = TemplateId})
            Catch ex As Exception
                Throw New Exception(String.Format("{0}: no se pueden leer los campos de la plantilla {1}. {2}", ProgramCode, TemplateId, ex.Message))
            End Try
        End Function

    End Class
End Namespace
