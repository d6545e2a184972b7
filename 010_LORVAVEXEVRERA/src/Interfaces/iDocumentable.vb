' Contract of read-write documentation properties: a URL string, two programmer name strings, two
' dates and a description string.
Namespace Interfaces
Public Interface iDocumentable
    Property UrlDocumentation As String
    Property ProgramadorAutor As String
    Property FechaCreacionFormulario As Date
    Property DescripcionFormulario As String
    Property ProgramadorUltimaModificacion As String
    Property FechaModificacionFormulario As Date
End Interface
End Namespace
