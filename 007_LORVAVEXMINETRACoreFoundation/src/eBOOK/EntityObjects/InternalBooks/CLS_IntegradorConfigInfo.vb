Namespace eBook.EntityObjects.InternalBooks

    ''' <summary>
    ''' An integrator as the default books create it: the book it joins, its key (Clave), name,
    ''' description and the schedule it uses.
    ''' </summary>
    Public Class CLS_IntegradorConfigInfo
        Public Property Id As Integer
        Public Property BookId As Integer
        Public Property Clave As String = String.Empty
        Public Property Nombre As String = String.Empty
        Public Property Descripcion As String = String.Empty
        Public Property ScheduleId As Integer
        Public Property UsarAgenda As Boolean
    End Class

    ''' <summary>One tab of an integrator: the related book shown on it and the field that relates it.</summary>
    Public Class CLS_IntegradorPestanasInfo
        Public Enum eRelationType
            Members
            Client
        End Enum

        Public Property Id As Integer
        Public Property IdConfiguracion As Integer
        Public Property BookId As Integer
        Public Property OrderIndex As Integer
        Public Property PageName As String = String.Empty
        Public Property PageDescription As String = String.Empty
        Public Property RelationFieldName As String = String.Empty
        Public Property RelationType As eRelationType
        ''' <summary>The master's field of the relation (RelationFieldName is the page's); empty: the same name.</summary>
        Public Property ParentRelationFieldName As String = String.Empty
    End Class

    ''' <summary>
    ''' A subset: a list over a source (a book or an integrator) with the buttons and edits it
    ''' allows.
    ''' </summary>
    Public Class CLS_SubsetInfo
        Public Enum eSubSetSourceType
            Book
            IntegradorAd
        End Enum

        Public Property Id As Integer
        Public Property Code As String = String.Empty
        Public Property Title As String = String.Empty
        Public Property SourceId As Integer
        Public Property SourceType As eSubSetSourceType
        Public Property AllowEdit As Boolean
        Public Property AllowNew As Boolean
        Public Property DisplayEmailButton As Boolean
        Public Property DisplayExcelButton As Boolean
        Public Property DisplayPreviewButton As Boolean
    End Class

    ''' <summary>A folio series (matrícula): its key, description and the next folio it hands out.</summary>
    Public Class CLS_MatriculaInfo
        Public Property Id As Integer
        Public Property Serie As String = String.Empty
        Public Property Descripcion As String = String.Empty
        Public Property NextFol As Integer
    End Class

End Namespace
