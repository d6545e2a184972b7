Imports LORVAVEX.EVRERA.GLOBAL

Namespace eBOOK.BusinessLayer

    ''' <summary>
    ''' A template field as the business layer handles it: the field record of the entity layer,
    ''' with Read_Only as the name the books use for ReadOnly, and its own save and search in the
    ''' template-field table of the system database.
    ''' </summary>
    Public Class CLS_Template_Fields
        Inherits eBook.EntityObjects.CLS_TemplateFieldInfo

        Public Property Read_Only As Boolean
            Get
                Return Me.ReadOnly
            End Get
            Set(value As Boolean)
                Me.ReadOnly = value
            End Set
        End Property

        Private Shared ReadOnly Property SystemConnectionString As String
            Get
                Return If(CONFIG Is Nothing, Nothing, CONFIG.SystemConnectionString)
            End Get
        End Property

        ''' <summary>Inserts a new field (Id 0) or updates the stored one; returns its Id.</summary>
        Public Function Save() As Integer
            Dim dal As New DataLayer.CLS_TemplateFieldsDAL(SystemConnectionString)
            If Me.Id = 0 Then
                Me.Id = dal.Insert(Me)
            Else
                dal.Update(Me)
            End If
            Return Me.Id
        End Function

        ''' <summary>The stored fields that match every value set on Field.</summary>
        Public Shared Function FindBy(ByVal Field As CLS_Template_Fields) As CLS_Template_Field_Collection
            Dim result As New CLS_Template_Field_Collection
            result.AddRange(New DataLayer.CLS_TemplateFieldsDAL(SystemConnectionString).FindBy(Of CLS_Template_Fields)(Field))
            Return result
        End Function

    End Class
End Namespace
