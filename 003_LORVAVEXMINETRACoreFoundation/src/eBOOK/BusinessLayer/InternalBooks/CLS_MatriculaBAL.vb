' Describes the licence-plate configuration book: most data operations go straight to one private
' DAL, and the book also declares a three-field entry form. Records can be fetched by numeric id,
' by series string or from an existing DataRow; folio operations all take the series as their key.
' Unlike the integrator-tab book, nothing here has its own try/catch, so DAL exceptions reach
' callers unchanged.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace eBook.BusinessLayer.InternalBooks
    Public Class CLS_MatriculaBAL
        Inherits LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_InternalBook
        Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook

        Public Const m_BookName As String = "iMatriculaConfig"
        Public Const m_BookDescription As String = "Configuracion de matriculas"
        Public Const m_Version As String = "4.0.4.2"

        ''' <summary>
        ''' Per-instance DAL; every method below goes through it, so it only sees the connection
        ''' string set on this instance.
        ''' </summary>
        Private dal As New CLS_MatriculaDal

        Public Const m_FixedTableName As Boolean = True

#Region " CrudEntity Implements "
        Public Property ConnectionString As String Implements IInternalBook.ConnectionString
            Get
                Return dal.ConnectionString
            End Get
            Set(value As String)
                dal.ConnectionString = value
            End Set
        End Property

#End Region

#Region " CLS_Matricula Methods "

        ''' <summary>
        ''' Three overloads differ only in how the record is identified: by Id, by series, or by
        ''' mapping an existing DataRow.
        ''' </summary>
        Public Function GetMatriculas(Id As Integer) As CLS_MatriculaInfo
            Return dal.GetMatriculas(Id)
        End Function

        Public Function GetMatriculas(serie As String) As CLS_MatriculaInfo
            Return dal.GetMatriculas(serie)
        End Function

        Public Function GetMatriculas(Row As DataRow) As CLS_MatriculaInfo
            Return dal.GetMatriculas(Row)
        End Function

        Public Function GetSimpleHelpTable() As DataTable
            Return dal.GetSimpleHelpTable
        End Function

        ''' <summary>
        ''' No branch on Id here; callers choose Insert or Update themselves.
        ''' </summary>
        Public Function Insert(MatriculaInfo As CLS_MatriculaInfo) As Integer
            Return dal.Insert(MatriculaInfo)
        End Function

        Public Function Update(MatriculaInfo As CLS_MatriculaInfo) As Integer
            Return dal.Update(MatriculaInfo)
        End Function

        ''' <summary>
        ''' UpdateFol, DescuentaFolio and GetFolio each take a series and return the DAL's integer
        ''' result; any ordering or locking between them is left to the DAL.
        ''' </summary>
        Public Function UpdateFol(Serie As String) As Integer
            Return dal.UpdateFol(Serie)
        End Function

        Public Function DescuentaFolio(Serie As String) As Integer
            Return dal.DescuentaFolio(Serie)
        End Function

        Public Function GetFolio(Serie As String) As Integer
            Return dal.GetFolio(Serie)
        End Function

#End Region

#Region "IMinetraBook implement"

        Public ReadOnly Property BookName As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.BookName
            Get
                ' Returns the same text as m_BookName, written as a separate literal.
                Return "iMatriculaConfig"
            End Get
        End Property

        Public ReadOnly Property BookDescription As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.BookDescription
            Get
                Return "Configuracion de matriculas"
            End Get
        End Property

        Public ReadOnly Property Version As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.Version
            Get
                ' Returns this literal, not the value of m_Version.
                Return "8.15.7.6"
            End Get
        End Property

        Public ReadOnly Property FixedHeaderTable As Boolean Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.FixedHeaderTable
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Builds a form of three fields in one column. Coord_Y goes up by 20 (5, 25, 45) and
        ''' TabIndex is 0, 5, 15. The first field does not set Length; the other two set it to 50.
        ''' </summary>
        Public Function GetTemplateFieldStruct() As LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Template_Field_Collection Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.GetTemplateFieldStruct
            Dim oStructColl As LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Template_Field_Collection
            oStructColl = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Template_Field_Collection

            Dim oStruct As New CLS_Template_Fields
            With oStruct
                .BaseField = 1
                .Coord_X = 5
                .Coord_Y = 5
                .Description = "Matricula"
                .FieldName = "Matricula"
                .FieldType = ENUM_Template_Field_Type.ENUM_STRING
                .isMandatory = True
                .Letter = String.Empty
                .Read_Only = False
                .SectionType = "E"c
                .TabIndex = 0
                oStructColl.Add(oStruct)
            End With

            Dim oStruct2nd As New CLS_Template_Fields
            With oStruct2nd
                .BaseField = 2
                .Coord_X = 5
                .Coord_Y = 25
                .Description = "Serie"
                .FieldName = "Serie"
                .FieldType = ENUM_Template_Field_Type.ENUM_STRING
                .isMandatory = True
                .Letter = String.Empty
                .Length = 50
                .Read_Only = False
                .SectionType = "E"c
                .TabIndex = 5
                oStructColl.Add(oStruct2nd)
            End With

            Dim oStruct3rd As New CLS_Template_Fields
            With oStruct3rd
                .BaseField = 3
                .Coord_X = 5
                .Coord_Y = 45
                .Description = "Busca Folio"
                .FieldName = "Busca Folio"
                ' This is the only external-table field in this book; its Letter is set, while the
                ' string fields leave Letter empty.
                .FieldType = ENUM_Template_Field_Type.ENUM_EXTERNAL_TABLES
                .isMandatory = True
                .Letter = "iFormsDb"
                .Length = 50
                .Read_Only = False
                .SectionType = "E"c
                .TabIndex = 15
                oStructColl.Add(oStruct3rd)
            End With

            Return oStructColl
        End Function

#End Region


    End Class
End Namespace
