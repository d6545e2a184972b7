Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.WinForms.eBook.Controls
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms

''' <summary>
''' The integrator's windows and controls of the WinForms library (004) on an eBook database of
''' the SQL Server stand-in: the book-relations control and the integrator configuration wizard.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class IntegratorTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Use runs before every test, on the one fixture
    ''' that all the class's tests share.
    ''' </summary>
    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    <Fact>
    Public Sub BookRelationsPairAMasterFieldWithAComplementaryFieldAndRefuseAnUnpairedOne()
        ' The master book has the fields Folio and Cliente; the complementary book has Clave and
        ' Nombre.
        Dim master = Db.BookId("RelPedidos", "Folio", "Cliente")
        Dim complementary = Db.BookId("RelClientes", "Clave", "Nombre")
        Using host As New Form()
            Dim relations As New LORVAVEX.MINETRA.WinForms.eBook.Controls.BookRelationsXtraUserControl() With {.Dock = DockStyle.Fill}
            host.Controls.Add(relations)
            host.Show()
            ' The master field "Cliente" is loaded with an empty complementary field, which yields
            ' exactly one relation control.
            Assert.True(relations.LoadRelations(master, complementary, "Cliente", String.Empty))
            ' DoEvents lets the control finish building its child relation control before the test
            ' reads it.
            Application.DoEvents()
            Dim relation = relations.RelationConainerXtraScrollableControl.Controls.OfType(Of BookRelationXtraUserControl)().Single()
            ' The master lookup lists the master book's fields in their order, with "Cliente"
            ' already chosen.
            Assert.Equal({"Folio", "Cliente"}, CType(relation.MasterBookFieldsLookUpEdit.Properties.DataSource, DataTable).AsEnumerable().Select(Function(r) CStr(r(0))).ToArray())
            Assert.Equal("Cliente", relation.MasterBookFieldsLookUpEdit.EditValue)
            ' A relation whose complementary field is still empty is invalid; choosing "Clave"
            ' pairs it and makes the whole configuration valid.
            Assert.False(relations.RelationConfigurationIsValid())

            relation.ComplementaryBookFieldsLookUpEdit.EditValue = "Clave"
            Assert.True(relations.RelationConfigurationIsValid())
        End Using
    End Sub

End Class
