Imports System.ComponentModel
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace eBook
    ''' <summary>
    ''' The base of a field editor of book capture: the field's caption (btcFileName), its text box
    ''' (txtField) and a mark for errors (btcFileValidate). The value goes to the document's header
    ''' row when the text box is left, and comes back from it when a document is shown. Editors of
    ''' special types (CTRL_FECHA...) override the handlers; a plain CTRL_BASE edits a text field.
    ''' </summary>
    Public Class CTRL_BASE
        Inherits System.Windows.Forms.UserControl

        Protected m_Editor As Object
        Protected m_objField As CLS_Template_Fields
        Protected m_DocumentUI As Book.CLS_Book_Document
        ''' <summary>Re-entrance guard of the handlers; they run only while it is True.</summary>
        Protected bContinua As Boolean = True
        Protected m_DocumentNumber As Integer
        Protected m_HeaderNumber As Integer

        Public WithEvents txtField As DevExpress.XtraEditors.TextEdit
        Public btcFileName As System.Windows.Forms.Label
        Public btcFileValidate As System.Windows.Forms.Label
        Public epFieldError As System.Windows.Forms.ErrorProvider

        Public Sub New()
            Me.New(CType(Nothing, Book.CLS_Book_Document))
        End Sub

        Public Sub New(ByVal DocumentUI As Book.CLS_Book_Document)
            m_DocumentUI = DocumentUI
            btcFileName = New System.Windows.Forms.Label() With {.Name = "btcFileName", .Location = New Point(0, 5), .Size = New Size(112, 17), .AutoEllipsis = True}
            txtField = New FieldTextEdit(Me) With {.Name = "txtField", .Location = New Point(115, 2), .Size = New Size(144, 20), .TabIndex = 0}
            btcFileValidate = New System.Windows.Forms.Label() With {.Name = "btcFileValidate", .Location = New Point(261, 2), .Size = New Size(16, 20)}
            epFieldError = New System.Windows.Forms.ErrorProvider()
            Controls.AddRange(New Control() {btcFileName, txtField, btcFileValidate})
            Size = New Size(280, 26)
        End Sub

        ''' <summary>A plain (text) editor of Field.</summary>
        Public Sub New(ByVal Field As CLS_Template_Fields, ByVal DocumentUI As Book.CLS_Book_Document)
            Me.New(DocumentUI)
            m_objField = Field
        End Sub

        ''' <summary>
        ''' The field's text box, which the F4 help (CLS_PERFORMHELP) is handed: for a multiple-choice
        ''' help it asks it, late bound, for the document shown and that document's number.
        ''' </summary>
        Public Class FieldTextEdit
            Inherits DevExpress.XtraEditors.TextEdit
            Private ReadOnly Owner As CTRL_BASE

            Public Sub New(ByVal Owner As CTRL_BASE)
                Me.Owner = Owner
            End Sub

            ''' <summary>The document shown (Nothing for a field outside a document).</summary>
            Public Function cnxxpgyg56pvtulsxaornavbr() As Book.CLS_Book_Document
                Return Owner.m_DocumentUI
            End Function

            ''' <summary>The shown document's number (0 while it is new).</summary>
            Public Function bpfmif3iylt87o2fs_3pqjnuyl() As Integer
                Return If(Owner.m_DocumentUI Is Nothing, 0, Owner.m_DocumentUI.Document.DocumentNumber)
            End Function

            ''' <summary>The document number that the multiple-choice help takes (frm_AyudaMultiple.NumDoc).</summary>
            Public ReadOnly Property AnioDocumento As Integer
                Get
                    Return bpfmif3iylt87o2fs_3pqjnuyl()
                End Get
            End Property
        End Class

        Public ReadOnly Property Field As CLS_Template_Fields
            Get
                Return m_objField
            End Get
        End Property

        Public Overridable Property Editor As Object
            Get
                Return If(m_Editor, txtField)
            End Get
            Set(ByVal value As Object)
                m_Editor = value
            End Set
        End Property

        Public Overridable Property EditValue As Object
            Get
                Return txtField.Text
            End Get
            Set(ByVal value As Object)
                txtField.Text = If(value Is Nothing OrElse IsDBNull(value), String.Empty, CStr(value))
            End Set
        End Property

        Public Overridable Sub CtrlBaseLoad()
            CTRL_BASE_Load(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Applies the field's read-only flag to the editor.</summary>
        Protected Overridable Sub CTRL_BASE_Load(ByVal sender As Object, ByVal e As EventArgs)
            If m_objField Is Nothing Then Return
            Editor.Properties.ReadOnly = m_objField.Read_Only
            Editor.TabStop = Not m_objField.Read_Only
        End Sub

        ''' <summary>A mandatory field may not be left empty.</summary>
        Protected Overridable Sub txtField_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
            If m_objField IsNot Nothing AndAlso m_objField.IsMandatory AndAlso txtField.Text.Trim = String.Empty Then
                epFieldError.SetError(Me, My.Resources.Mensajes.M7_136)
                txtField.ErrorText = epFieldError.GetError(Me)
                e.Cancel = True
            End If
        End Sub

        Protected Overridable Sub txtField_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        ''' <summary>Clears the error mark and writes the value into the document's header row.</summary>
        Protected Overridable Sub txtField_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtField.Validated
            epFieldError.SetError(Me, String.Empty)
            txtField.ErrorText = String.Empty
            If m_DocumentUI IsNot Nothing AndAlso m_objField IsNot Nothing Then m_DocumentUI.SetValue(m_objField, txtField.Text)
        End Sub

        ''' <summary>
        ''' Runs the editor's validation as leaving it would and, when it passes, writes the value to
        ''' the document; False when the value is refused.
        ''' </summary>
        Public Function ValidateField() As Boolean
            Dim e As New CancelEventArgs()
            txtField_Validating(txtField, e)
            If m_objField IsNot Nothing AndAlso Not e.Cancel AndAlso m_objField.IsMandatory AndAlso txtField.Text.Trim = String.Empty Then e.Cancel = True
            If e.Cancel Then Return False
            txtField_Validated(txtField, EventArgs.Empty)
            Return True
        End Function

        ''' <summary>Shows the value that the document (number num_doc, header cve_enc) holds for the field; a multiple-choice field's Tag takes its codes too, which its help comes checked with.</summary>
        Public Overridable Sub SetDocumentNumber(ByVal num_doc As Integer, ByVal cve_enc As Integer)
            m_DocumentNumber = num_doc
            m_HeaderNumber = cve_enc
            If m_DocumentUI IsNot Nothing AndAlso m_objField IsNot Nothing Then txtField.Text = m_DocumentUI.GetText(m_objField)
            If m_objField IsNot Nothing AndAlso m_objField.Multiple Then txtField.Tag = txtField.Text
        End Sub

        Public Overridable Sub ClearControl()
            txtField.Text = String.Empty
            txtField.Tag = Nothing
            txtField.ErrorText = String.Empty
            epFieldError.SetError(Me, String.Empty)
        End Sub

        Public Overridable Sub InitDefaultValue(ByVal argParametros As String)
        End Sub

        Public Overridable Sub InitDefaultValue(ByVal ParameterValues As Hashtable)
        End Sub

        ''' <summary>
        ''' The value given for this editor in a parameter string: after the reference-by-name
        ''' prefix, the editor's name and "*", up to the next ";" (empty when absent).
        ''' </summary>
        Public Function GetParameterValue(ByVal argParametros As String) As String
            Dim key As String = LORVAVEX.EVRERA.GLOBAL.GS_BCParser_ReferenceByName & Me.Name.Trim.ToUpper & "*"
            Dim at As Integer = argParametros.ToUpper.IndexOf(key)
            If at < 0 Then Return String.Empty
            Dim value As String = argParametros.Substring(at + key.Length)
            Dim stopAt As Integer = value.IndexOf(";"c)
            Return If(stopAt >= 0, value.Substring(0, stopAt), value)
        End Function

        ''' <summary>The value given for this editor's field (by field name, else by editor name), or Nothing.</summary>
        Public Function GetParameterValue(ByVal ParameterValues As Hashtable) As Object
            For Each key As Object In ParameterValues.Keys
                Dim name As String = CStr(key)
                If (m_objField IsNot Nothing AndAlso String.Equals(name, m_objField.FieldName, StringComparison.OrdinalIgnoreCase)) OrElse
                   String.Equals(name, Me.Name, StringComparison.OrdinalIgnoreCase) Then Return ParameterValues(key)
            Next
            Return Nothing
        End Function
    End Class
End Namespace
