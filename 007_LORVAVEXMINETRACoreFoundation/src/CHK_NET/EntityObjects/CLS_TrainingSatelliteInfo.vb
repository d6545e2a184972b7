' Holds one program's training entry, with its description, project number and version, and a
' video URL.
Namespace Chk_Net.EntityObjects
 Public Class CLS_TrainingSatelliteInfo

#Region "Campos Tabla"

    Public Property ProgramCode As String
    Public Property Description As String
    ''' <summary>
    ''' This date is kept as text rather than Date, so callers must parse it themselves.
    ''' </summary>
    Public Property CreationDate As String
    Public Property TrainingProject As Integer
    Public Property TrainingProjectVersion As String
    Public Property UrlTrainingVideo As String


#End Region

#Region "Constructores"

#End Region

#Region "Propiedades"

#End Region

  End Class

End Namespace
