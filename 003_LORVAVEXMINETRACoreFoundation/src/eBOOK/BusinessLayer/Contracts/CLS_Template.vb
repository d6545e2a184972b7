Namespace eBOOK.BusinessLayer

    ''' <summary>
    ''' A book template: its description (the key it is stored under), its version and its fields.
    ''' </summary>
    Public Class CLS_Template

        Public Property Id As Integer
        Public Property Description As String = String.Empty
        Public Property Version As String = String.Empty
        Public Property Fields As CLS_Template_Field_Collection

        ''' <summary>
        ''' Makes the stored template match this one and returns its Id. A template not stored yet
        ''' is inserted with all its fields; a stored one gets the fields it lacks (matched by
        ''' section and name) and the new version when UpdateExisting is True. TemplateRunned tells
        ''' whether anything was written. Every field must have a name that can be a column of the
        ''' book's tables (at most 128 characters, no closing bracket); a field that fails stops the
        ''' verification before anything is written.
        ''' </summary>
        Public Function VerifyTemplateStruct(ByVal ConnectionString As String, ByRef TemplateRunned As Boolean, Optional ByVal UpdateExisting As Boolean = False) As Integer
            TemplateRunned = False
            If String.IsNullOrWhiteSpace(Description) Then Throw New Exception("La plantilla no tiene descripción.")

            If Fields IsNot Nothing Then
                For Each f As CLS_Template_Fields In Fields
                    If String.IsNullOrWhiteSpace(f.FieldName) Then
                        Throw New Exception(String.Format("El campo '{0}' de la plantilla '{1}' no tiene nombre.", f.Description, Description))
                    End If
                    If f.FieldName.Trim().Length > 128 OrElse f.FieldName.Contains("]") Then
                        Throw New Exception(String.Format("El nombre del campo '{0}' de la plantilla '{1}' no puede ser columna de una tabla.", f.FieldName, Description))
                    End If
                Next
            End If

            Dim templates As New DataLayer.CLS_TemplateDAL(ConnectionString)
            Dim fieldsDal As New DataLayer.CLS_TemplateFieldsDAL(ConnectionString)
            Id = templates.GetTemplateId(Description)
            Dim isNew As Boolean = Id <= 0
            If isNew Then
                Id = templates.Insert(Description, Version)
                TemplateRunned = True
            ElseIf Not UpdateExisting Then
                Return Id
            End If

            Dim stored As List(Of CLS_Template_Fields) = fieldsDal.FindBy(Of CLS_Template_Fields)(New CLS_Template_Fields With {.TemplateId = Id})
            If Fields IsNot Nothing Then
                For Each f As CLS_Template_Fields In Fields
                    Dim field As CLS_Template_Fields = f
                    If stored.Exists(Function(s) s.SectionType = field.SectionType AndAlso String.Compare(s.FieldName.Trim(), field.FieldName.Trim(), True) = 0) Then Continue For
                    field.TemplateId = Id
                    field.Id = fieldsDal.Insert(field)
                    TemplateRunned = True
                Next
            End If
            If Not isNew AndAlso templates.GetVersion(Id) <> Version Then
                templates.UpdateVersion(Id, Version)
                TemplateRunned = True
            End If
            Return Id
        End Function

    End Class
End Namespace
