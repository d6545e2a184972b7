' Holds one record of a document substitution within a cycle: which document was replaced, by
' which, why, who asked and who did it, and when. The nested FieldNames constants give the column
' name for each property, so code that fills or saves the record can look up columns by name.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_CicloDocSustitutoInfo
        Public Class FieldNames
            ''' <summary>
            ''' The key column is named "Num_Doc", not "Id", so this constant does not match the
            ''' property name.
            ''' </summary>
            Public Const Id = "Num_Doc"
            Public Const BookId = "BookId"
            Public Const IdCiclo = "IdCiclo"
            Public Const GrupoFirmanteIdSolicitud = "GrupoFirmanteIdSolicitud"
            Public Const InicialesSolicitante = "InicialesSolicitante"
            Public Const IdDoctoSustituido = "IdDoctoSustituido"
            Public Const MotivoSustitucion = "MotivoSustitucion"
            Public Const OrdenPasoOrigenSustitucion = "OrdenPasoOrigenSustitucion"
            Public Const GrupoFirmanteIdSustituyo = "GrupoFirmanteIdSustituyo"
            Public Const InicialesSustituyo = "InicialesSustituyo"
            Public Const IdDoctoSustituto = "IdDoctoSustituto"
            Public Const FechaSustitucion = "FechaSustitucion"
            Public Const DescartaDoctoSustituido = "DescartaDoctoSustituido"
            Public Const Sustituido = "Sustituido"
        End Class

        Public Property Id() As Integer
        ''' <summary>
        ''' Id is an Integer, but the other identifiers below are stored as Double.
        ''' </summary>
        Public Property BookId() As Double
        Public Property IdCiclo() As Double

        Public Property GrupoFirmanteIdSolicitud() As Double
        Public Property InicialesSolicitante() As String
        Public Property IdDoctoSustituido() As Double
        Public Property MotivoSustitucion() As String
        Public Property OrdenPasoOrigenSustitucion() As Double
        Public Property GrupoFirmanteIdSustituyo() As Double
        Public Property InicialesSustituyo() As String
        Public Property IdDoctoSustituto() As Double
        Public Property FechaSustitucion() As Date
        ''' <summary>
        ''' These two flags are Integers, not Booleans, and default to 0.
        ''' </summary>
        Public Property DescartaDoctoSustituido() As Integer
        Public Property Sustituido() As Integer
    End Class
End Namespace
