Namespace Corp.EntityObjects
    ''' <summary>
    ''' One usage statistic waiting to be uploaded: a bitacora entry with the project and licence
    ''' it was written under.
    ''' </summary>
    Public Class CLS_BitacoraEstadisticas_Info
        ''' <summary>
        ''' FieldName is one of the nested class names CLS_EntityTable.Column looks in. Each
        ''' constant here has the same name as a property and also the same value, so a mapped
        ''' property is stored in the column of its own name.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "Id"
            Public Const UserId As String = "UserId"
            Public Const CreationDate As String = "CreationDate"
            Public Const LogType As String = "LogType"
            Public Const Message As String = "Message"
            Public Const Station As String = "Station"
            Public Const ModuBita As String = "ModuBita"
            Public Const FormBita As String = "FormBita"
            Public Const ElmtBita As String = "ElmtBita"
            Public Const Version As String = "Version"
            Public Const UsrNameBita As String = "UsrNameBita"
            Public Const ProjectId As String = "ProjectId"
            Public Const License As String = "License"
            ''' <summary>
            ''' SentAttempt has no matching property in this class, so a mapping built from the
            ''' properties never reads or writes that column.
            ''' </summary>
            Public Const SentAttempt As String = "SentAttempt"
        End Class

        Public Property Id As Integer
        Public Property UserId As Integer
        ''' <summary>
        ''' When this entity is written through CLS_EntityTable, a CreationDate left at
        ''' Date.MinValue is stored as NULL.
        ''' </summary>
        Public Property CreationDate As DateTime
        Public Property LogType As Integer
        Public Property Message As String
        Public Property Station As String
        Public Property ModuBita As String
        Public Property FormBita As String
        ''' <summary>
        ''' ElmtBita is an Integer, unlike the String properties ModuBita and FormBita that come
        ''' before it.
        ''' </summary>
        Public Property ElmtBita As Integer
        Public Property Version As String
        Public Property UsrNameBita As String
        Public Property ProjectId As Integer
        ''' <summary>
        ''' The licence is kept as text with each entry.
        ''' </summary>
        Public Property License As String
    End Class
End Namespace
