' Builds a list of book-to-book relation editors inside a scrollable container and checks whether
' each one is filled in. Each LoadRelations overload reads the master book's relation table,
' creates one BookRelationXtraUserControl per complementary book and hands it that table before
' adding it to the container. RelationConfigurationIsValid later walks the same container to check
' the field choices made in those editors. Either overload can be called repeatedly; neither
' clears the container, so editors accumulate.
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports DevExpress.XtraEditors
Imports LORVAVEX.EVRERA.GLOBAL

Namespace eBook.Controls
Public Class BookRelationsXtraUserControl

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Adds one relation editor per complementary id, all sharing a single relation table for the
    ''' master book. Nothing is added when the master id is not positive or the list is null or
    ''' empty, yet True is still returned.
    ''' </summary>
    Public Overloads Function LoadRelations(MasterBookId As Integer, ComplementaryBookIds As List(Of Integer)) As Boolean

        Try
            If MasterBookId > 0 AndAlso ComplementaryBookIds IsNot Nothing AndAlso ComplementaryBookIds.Count > 0 Then
                Dim help As New LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.CLS_HELP()
                Dim dtb As DataTable = help.GetBookRelations(MasterBookId)
                For Each ComplementBookId As Integer In ComplementaryBookIds
                    Dim relationControl As BookRelationXtraUserControl = New BookRelationXtraUserControl(MasterBookId, ComplementBookId) With {.dtMasterBookRelations = dtb}
                    relationControl.AddControl(Me.RelationConainerXtraScrollableControl, String.Empty, String.Empty)
                Next 'ComplementBookId
            End If

            Return True

        Catch ex As Exception
            ' After a failure the message is shown and the function falls through, returning
            ' False, the default for Boolean.
            MessageBox.Show(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Handles a single complementary book that may live in another database, and passes that
    ''' book's connection details and the initial field values to the editor.
    ''' </summary>
    Public Overloads Function LoadRelations(MasterBookId As Integer, ComplementaryBookIds As Integer, MasterEditValue As String, ComplementaryEditValue As String) As Boolean

        Try
            If MasterBookId > 0 AndAlso ComplementaryBookIds > 0 Then
                Dim bookBsns As New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Book()
                Dim MasterConnectionString As String = CONFIG.SystemConnectionString
                Dim MasterBookData As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.CLS_BookInfo = bookBsns.GetBook(MasterBookId)
                bookBsns.CheckAndGetExternalBookData(MasterBookData, MasterConnectionString)
                Dim ComplementaryConnectionString As String = CONFIG.SystemConnectionString
                Dim ComplementaryBookData As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.CLS_BookInfo = bookBsns.GetBook(ComplementaryBookIds)
                Dim IsExternalBook As Boolean = bookBsns.CheckAndGetExternalBookData(ComplementaryBookData, ComplementaryConnectionString)
                Dim dbServerName As String = String.Empty
                Dim IsCurrentServer As Boolean = False
                ' The database name is read from the fourth semicolon-separated segment. A
                ' connection string with fewer segments throws here, which ends in the Catch.
                Dim DbNameByExternalBook As String = ComplementaryConnectionString.Split(";"c)(3).Replace("Initial Catalog=", String.Empty)
                If IsExternalBook Then
                    Dim MasterServer As String = CONFIG.SystemConnectionString.Split(";"c)(0).Replace("server=", String.Empty)
                    dbServerName = ComplementaryConnectionString.Split(";"c)(0).Replace("server=", String.Empty)
                    ' The server comparison ignores case, so "server=DB1" and "server=db1" count
                    ' as the same server.
                    IsCurrentServer = String.Equals(MasterServer, dbServerName, StringComparison.InvariantCultureIgnoreCase)
                End If
                Dim help As New LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.CLS_HELP() With {.ConnectionString = MasterConnectionString}
                Dim dtb As DataTable = help.GetBookRelations(MasterBookData.Id)
                ' The server name stays empty unless the book is external and on a different
                ' server. Empty covers both a local book and an external book on the master's
                ' server.
                Dim relationControl As BookRelationXtraUserControl = New BookRelationXtraUserControl(MasterBookData.Id, ComplementaryBookData.Id) With {.MasterConnectionString = MasterConnectionString, .IsExternalBook = IsExternalBook, .ComplementaryConnectionString = ComplementaryConnectionString, .dtMasterBookRelations = dtb, .ServerNameByExternalBook = CStr(IIf(IsCurrentServer, String.Empty, dbServerName)), .DbNameByExternalBook = DbNameByExternalBook}
                relationControl.AddControl(Me.RelationConainerXtraScrollableControl, MasterEditValue, ComplementaryEditValue)
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function

    Public Function RelationConfigurationIsValid() As Boolean
        For Each AControl As Object In Me.RelationConainerXtraScrollableControl.Controls
            Dim Declaration As Object = AControl

            ' Only controls whose exact type is BookRelationXtraUserControl are checked; other
            ' controls, including subclasses, are skipped.
            If GetType(BookRelationXtraUserControl).Equals(Declaration.GetType()) Then
                Dim relationCtrl As BookRelationXtraUserControl = CType(Declaration, BookRelationXtraUserControl)
                ' A single editor with either lookup left empty makes the whole configuration
                ' invalid. An empty container counts as valid.
                If relationCtrl.MasterBookFieldsLookUpEdit.EditValue Is Nothing OrElse relationCtrl.ComplementaryBookFieldsLookUpEdit.EditValue Is Nothing Then
                    Return False
                End If
            End If
        Next 'AControl

        Return True
    End Function

End Class
End Namespace
