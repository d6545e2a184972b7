' Opens lookup dialogs that let the user pick values for a form field, configured by a
' CLS_TabEstInfo. PerformHelp first joins the stored parent filter and the help's template filter
' into one filter string. It then either shows a cached frm_AyudaMultiple dialog in multiple mode,
' or calls SelectFromHelp, which builds an xEBA200022 grid from the configured Field1 to Field6
' columns and returns the row the user picked. The picked value is written back to the late-bound
' target control's Text and Tag. The shared ShowHelp returns a DataRow through Funciones.ayudaF4x_
' without touching any instance state, and each public method reports exceptions in a message box
' instead of raising them.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.EVRERA
Imports LORVAVEX.MINETRA.WinForms.eBook.Forms
Imports System.Windows.Forms

Namespace eBook
''' <summary>
''' An instance is bound to one target control and one help configuration by its constructor, and
''' PerformHelp can then be called repeatedly on it.
''' </summary>
Public Class CLS_PERFORMHELP
    ''' <summary>
    ''' A Nothing value here, or a TableName that is blank after trimming, makes PerformHelp show
    ''' the missing-configuration warning instead of any dialog.
    ''' </summary>
    Private Help As CLS_TabEstInfo
    ''' <summary>
    ''' When True, PerformHelp uses the multiple-selection dialog; when False, it uses the
    ''' single-row explorer built by SelectFromHelp.
    ''' </summary>
    Private MultipleType As Boolean = False
    ''' <summary>
    ''' Passed on only when the multiple dialog is first created, so changing it later has no effect
    ''' on a dialog that already exists.
    ''' </summary>
    Dim _ParentBook As Integer
    ''' <summary>
    ''' Starts empty and always forms the first part of the combined filter, ahead of any template
    ''' filter.
    ''' </summary>
    Private _ParentFilter As String = String.Empty
    WriteOnly Property ParentFilter As String
        Set(ByVal value As String)
            ' A Nothing value is ignored, so the previous filter is kept, but an empty string does
            ' replace it and clears the parent part of the filter.
            If Not value Is Nothing Then Me._ParentFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Created lazily by PerformHelp on the first call whose help table has rows, then reused by
    ''' every later call on this instance.
    ''' </summary>
    Property MultipleHelp As frm_AyudaMultiple
    Dim _TargetTextBox As Object
    ''' <summary>
    ''' Typed as Object, so Text, Tag and the other members used on it are resolved at run time. A
    ''' control that lacks one of them throws, and PerformHelp's handler reports the error.
    ''' </summary>
    Property TargetTextBox As Object
        Set(ByVal value As Object)
            Me._TargetTextBox = value
        End Set
        Get
            Return Me._TargetTextBox
        End Get
    End Property

    ''' <summary>
    ''' Stores the arguments as they are, except that a Nothing parentFilter leaves _ParentFilter at
    ''' its empty default; nothing is queried and no dialog is built here.
    ''' </summary>
    Sub New(ByVal TargetTextbox As Object, _
            ByVal Help As CLS_TabEstInfo, _
            ByVal MultipleType As Boolean, _
            ByVal parentFilter As String, _
            ByVal ParentBook As Integer)
        Me._TargetTextBox = TargetTextbox
        Me.Help = Help
        Me.MultipleType = MultipleType
        If Not parentFilter Is Nothing Then Me._ParentFilter = parentFilter
        Me._ParentBook = ParentBook

    End Sub
    ''' <summary>
    ''' Fills the target control from a lookup, using no explicit connection string; the single-row
    ''' path goes through the two-argument SelectFromHelp.
    ''' </summary>
    Public Sub PerformHelp()
        Dim objHelpTable As DataTable
        Dim filtroPadreBuilder As System.Text.StringBuilder
        Dim TemplateFilter As String
        Dim objDRV As DataRowView

        Try

            ' A Nothing TableName would throw on Trim; that exception lands in the outer Catch and
            ' not in the configuration warning.
            If Not Me.Help Is Nothing AndAlso Me.Help.TableName.Trim <> String.Empty Then
                filtroPadreBuilder = New System.Text.StringBuilder
                If Not String.IsNullOrEmpty(Me._ParentFilter) Then filtroPadreBuilder.Append(Me._ParentFilter)

                ' Example: with a parent filter of "A = 1" and a template filter of "B = 2", the
                ' builder holds "A = 1 AND B = 2". With no parent filter it holds just "B = 2",
                ' and with FilterId 0 only the parent filter remains.
                If Me.Help.FilterId > 0 Then
                    TemplateFilter = CLS_PERFORMFILTERS.GetTemplateFilterString(Me.Help.FilterId, Nothing, True)
                    If Not String.IsNullOrEmpty(TemplateFilter) Then
                        ' The separator is added only when something is already in the builder, so
                        ' the filter never starts with " AND ".
                        If Not String.IsNullOrEmpty(filtroPadreBuilder.ToString) Then filtroPadreBuilder.Append(" AND ")
                        filtroPadreBuilder.Append(TemplateFilter)
                    End If
                End If


                If Me.MultipleType Then
                    ' Once the dialog exists, its table is not reloaded, so later changes to the
                    ' filter or the parent book do not reach it.
                    If Me.MultipleHelp Is Nothing Then
                        objHelpTable = New CLS_HELP().GetHelpTable(Me.Help, filtroPadreBuilder.ToString)
                        If Not objHelpTable Is Nothing Then
                            ' A Nothing or empty table leaves MultipleHelp as Nothing, so the
                            ' block below is skipped and the user gets no dialog and no message.
                            If objHelpTable.Rows.Count > 0 Then
                                Me.MultipleHelp = New frm_AyudaMultiple
                                Me.MultipleHelp.Help = Me.Help
                                Me.MultipleHelp.HelpTable = objHelpTable
                                ' NumDoc is set only when this member returns something and the
                                ' numeric check passes with a value above zero; NumDoc then takes
                                ' AnioDocumento, not the value that was checked.
                                If Me.TargetTextBox.cnxxpgyg56pvtulsxaornavbr() IsNot Nothing Then
                                    'multidocumento
                                    If IsNumeric(Me.TargetTextBox.bpfmif3iylt87o2fs_3pqjnuyl()) AndAlso CInt(Me.TargetTextBox.bpfmif3iylt87o2fs_3pqjnuyl) > 0 Then Me.MultipleHelp.NumDoc = Me.TargetTextBox.AnioDocumento
                                End If
                                Me.MultipleHelp.ParentBook = Me._ParentBook
                            End If
                        End If
                    End If
                    If Not Me.MultipleHelp Is Nothing Then
                        ' Seleccion is seeded from the field's Tag, or an empty string when Tag is
                        ' Nothing. The dialog result is not checked, so after closing, Tag and Text
                        ' always take whatever Seleccion then holds.
                        Me.MultipleHelp.Seleccion = IIf(Me.TargetTextBox.Tag IsNot Nothing, Me.TargetTextBox.Tag, String.Empty)
                        Me.MultipleHelp.ShowDialog()
                        Me.TargetTextBox.Tag = Me.MultipleHelp.Seleccion
                        Me.TargetTextBox.Text = Me.MultipleHelp.Seleccion
                    End If
                Else
                    ' Returns Nothing when the user picks no row or when SelectFromHelp catches
                    ' its own error; in either case the control is left unchanged.
                    objDRV = Me.SelectFromHelp(Me.Help, filtroPadreBuilder.ToString)
                    If Not objDRV Is Nothing Then
                        ' Text takes column 0 of the chosen row: the explorer puts the help's fields first, so it is Field1.
                        ' It is set before Tag, so when the CodeField column is missing, the empty
                        ' Catch below leaves Text updated and Tag unchanged.
                        Me.TargetTextBox.Text = objDRV.Item(0)
                        Try
                            ' Tag takes the row's CodeField column. A row without that column
                            ' throws here, and the empty Catch keeps this from reaching the outer
                            ' handler.
                            Me.TargetTextBox.Tag = objDRV.Item(LORVAVEX.EVRERA.Constantes.CodeField)
                        Catch

                        End Try


                    End If
                End If
            Else
                ' This branch is reached only when Help is Nothing or its TableName is blank after
                ' trimming.
                MessageBox.Show(My.Resources.Resources_ERR.EbookMissingConfiguration, My.Resources.Resources.VCE_Aviso, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Catch ex As Exception
            ' Any exception not handled above, including failed late-bound calls on the target
            ' control, ends here with the failing method's name and the exception message.
            MessageBox.Show(My.Resources.Resources_ERR.Err013_GenericExecution & ex.TargetSite.Name() & My.Resources.Resources_ERR.Err002_GenericBox_Description & ex.Message, My.Resources.Resources_ERR.Err001_GenericBox_Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Behaves like the parameterless PerformHelp except for two points. The connection string
    ''' reaches only the single-row explorer, since the multiple branch loads its table through
    ''' GetHelpTable without it. The multiple branch also checks SubPartidaID on the control.
    ''' </summary>
    Public Sub PerformHelp(ByVal ConnectionString As String)
        Dim objHelpTable As DataTable
        Dim filtroPadreBuilder As System.Text.StringBuilder
        Dim TemplateFilter As String
        Dim objDRV As DataRowView

        Try

            If Not Me.Help Is Nothing AndAlso Me.Help.TableName.Trim <> String.Empty Then
                filtroPadreBuilder = New System.Text.StringBuilder
                If Not String.IsNullOrEmpty(Me._ParentFilter) Then filtroPadreBuilder.Append(Me._ParentFilter)

                If Me.Help.FilterId > 0 Then
                    TemplateFilter = CLS_PERFORMFILTERS.GetTemplateFilterString(Me.Help.FilterId, Nothing, True)
                    If Not String.IsNullOrEmpty(TemplateFilter) Then
                        If Not String.IsNullOrEmpty(filtroPadreBuilder.ToString) Then filtroPadreBuilder.Append(" AND ")
                        filtroPadreBuilder.Append(TemplateFilter)
                    End If
                End If


                If Me.MultipleType Then
                    If Me.MultipleHelp Is Nothing Then
                        objHelpTable = New CLS_HELP().GetHelpTable(Me.Help, filtroPadreBuilder.ToString)
                        If Not objHelpTable Is Nothing Then
                            If objHelpTable.Rows.Count > 0 Then
                                Me.MultipleHelp = New frm_AyudaMultiple
                                Me.MultipleHelp.Help = Me.Help
                                Me.MultipleHelp.HelpTable = objHelpTable
                                If Me.TargetTextBox.SubPartidaID() IsNot Nothing Then
                                    'multidocumento
                                    If IsNumeric(Me.TargetTextBox.bpfmif3iylt87o2fs_3pqjnuyl()) AndAlso CInt(Me.TargetTextBox.bpfmif3iylt87o2fs_3pqjnuyl) > 0 Then Me.MultipleHelp.NumDoc = Me.TargetTextBox.AnioDocumento
                                End If
                                Me.MultipleHelp.ParentBook = Me._ParentBook
                            End If
                        End If
                    End If
                    If Not Me.MultipleHelp Is Nothing Then
                        Me.MultipleHelp.Seleccion = IIf(Me.TargetTextBox.Tag IsNot Nothing, Me.TargetTextBox.Tag, String.Empty)
                        Me.MultipleHelp.ShowDialog()
                        Me.TargetTextBox.Tag = Me.MultipleHelp.Seleccion
                        Me.TargetTextBox.Text = Me.MultipleHelp.Seleccion
                    End If
                Else
                    ' The three-argument overload hands ConnectionString to the explorer so that
                    ' it queries with that connection.
                    objDRV = Me.SelectFromHelp(Me.Help, filtroPadreBuilder.ToString, ConnectionString)
                    If Not objDRV Is Nothing Then
                        ' As in the other overload, Text is set before Tag, so a missing CodeField
                        ' column still leaves Text updated.
                        Me.TargetTextBox.Text = objDRV.Item(0)
                        Try
                            Me.TargetTextBox.Tag = objDRV.Item(LORVAVEX.EVRERA.Constantes.CodeField)
                        Catch

                        End Try


                    End If
                End If
            Else
                MessageBox.Show(My.Resources.Resources_ERR.EbookMissingConfiguration, My.Resources.Resources.VCE_Aviso, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Catch ex As Exception
            MessageBox.Show(My.Resources.Resources_ERR.Err013_GenericExecution & ex.TargetSite.Name() & My.Resources.Resources_ERR.Err002_GenericBox_Description & ex.Message, My.Resources.Resources_ERR.Err001_GenericBox_Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Builds a read-only xEBA200022 grid from the help's Field1 to Field6 settings, shows it
    ''' modally and returns the chosen DataRowView. It returns Nothing when Help is Nothing, when no
    ''' row is picked, or when an error is caught.
    ''' </summary>
    Public Function SelectFromHelp(ByVal Help As CLS_TabEstInfo, ByVal ParentFilter As String) As DataRowView
        Dim objEbk1 As CLS_TabEstInfo
        Dim objExplorer As xEBA200022
        Dim objColum As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColum1 As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColum2 As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColum3 As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColum4 As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColumtxt As DevExpress.XtraGrid.Columns.GridColumn

        Dim drv As DataRowView = Nothing
        Try
            If Not Help Is Nothing Then
                objExplorer = New xEBA200022()
                objExplorer.TableName = Help.TableName
                ' A Nothing Description throws here; the Catch below then shows Err012 and the
                ' method returns Nothing.
                objExplorer.Text = Help.Description.Trim.ToUpper
                objExplorer.ParentFilter = ParentFilter

                objEbk1 = Help
                ' Each non-empty FieldN adds a column whose VisibleIndex is N. Example: if Field1
                ' and Field3 are set and Field2 is empty, the grid gets indexes 1 and 3 and no
                ' column for Field2.
                If Not String.IsNullOrEmpty(objEbk1.Field1) Then
                    objColum = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColum.FieldName = objEbk1.Field1
                    objColum.Caption = objEbk1.Header1
                    objColum.Name = objEbk1.Field1
                    objColum.VisibleIndex = 1
                    objColum.BestFit()
                    ' Only the Field1 column is given a sort order, so the list opens sorted
                    ' ascending on that column.
                    objColum.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

                    objColum.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColum)

                End If
                If Not String.IsNullOrEmpty(objEbk1.Field2) Then
                    objColum1 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColum1.FieldName = objEbk1.Field2
                    objColum1.Caption = objEbk1.Header2
                    objColum1.Name = objEbk1.Field2
                    objColum1.BestFit()
                    objColum1.VisibleIndex = 2
                    objColum1.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColum1)

                End If

                If Not String.IsNullOrEmpty(objEbk1.Field3) Then
                    objColum2 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColum2.FieldName = objEbk1.Field3
                    objColum2.Caption = objEbk1.Header3
                    objColum2.VisibleIndex = 3
                    objColum2.BestFit()
                    objColum2.Name = objEbk1.Field3
                    objColum2.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColum2)
                End If

                If Not String.IsNullOrEmpty(objEbk1.Field4) Then
                    objColum3 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColum3.FieldName = objEbk1.Field4
                    objColum3.Caption = objEbk1.Header4
                    objColum3.Name = objEbk1.Field4
                    objColum3.BestFit()
                    objColum3.VisibleIndex = 4
                    objColum3.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColum3)
                End If
                If Not String.IsNullOrEmpty(objEbk1.Field5) Then
                    objColum4 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColum4.FieldName = objEbk1.Field5
                    objColum4.Caption = objEbk1.Header5
                    objColum4.Name = objEbk1.Field5
                    objColum4.BestFit()
                    objColum4.VisibleIndex = 5
                    objColum4.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColum4)
                End If
                If Not String.IsNullOrEmpty(objEbk1.Field6) Then
                    objColumtxt = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColumtxt.FieldName = objEbk1.Field6
                    objColumtxt.Caption = objEbk1.Header6
                    objColumtxt.BestFit()
                    objColumtxt.Name = objEbk1.Field6
                    objColumtxt.VisibleIndex = 6
                    objColumtxt.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColumtxt)
                End If

                ' Clearing this local reference does not affect the Help argument or the caller's
                ' object.
                objEbk1 = Nothing
                Try
                    ' A failure while auto-sizing the columns is ignored, so the dialog still
                    ' opens with the widths set by each column's BestFit call.
                    objExplorer.AFGVGrid.BestFitColumns()
                Catch
                End Try
                If Not Me.TargetTextBox Is Nothing Then
                    ' The explorer receives the control's current Text as its DefaultValue; when
                    ' there is no target control, that step is skipped.
                    objExplorer.DefaultValue = Me.TargetTextBox.Text
                End If

                objExplorer.ShowDialog()
                ' SelectedRow is read after the modal dialog closes and before Dispose, which is
                ' why these three steps run in this order.
                drv = objExplorer.SelectedRow
                objExplorer.Dispose()
            End If
        Catch ex As Exception
            ' Errors show Err012 with the message only, with no title or icon, and drv keeps
            ' whatever value it had, usually Nothing.
            MessageBox.Show(My.Resources.Resources_ERR.Err012_GenericExecution & ex.Message)
        End Try
        Return drv
    End Function
    ''' <summary>
    ''' Builds the same grid as the two-argument overload; the only difference is that
    ''' ConnectionString is set on the explorer before it is shown.
    ''' </summary>
    Public Function SelectFromHelp(ByVal Help As CLS_TabEstInfo, ByVal ParentFilter As String, ByVal ConnectionString As String) As DataRowView
        Dim Help1 As CLS_TabEstInfo
        Dim objExplorer As xEBA200022
        Dim objColumClave As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColumtxt As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColumtxt1 As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColumtxt2 As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColumtxt3 As DevExpress.XtraGrid.Columns.GridColumn
        Dim objColumtxt4 As DevExpress.XtraGrid.Columns.GridColumn

        Dim drv As DataRowView = Nothing
        Try
            If Not Help Is Nothing Then
                objExplorer = New xEBA200022()
                objExplorer.TableName = Help.TableName
                objExplorer.Text = Help.Description.Trim.ToUpper
                objExplorer.ParentFilter = ParentFilter
                ' Set before ShowDialog, so it is in place when the explorer runs.
                objExplorer.ConnectionString = ConnectionString
                Help1 = Help
                If Not String.IsNullOrEmpty(Help1.Field1) Then
                    objColumClave = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColumClave.FieldName = Help1.Field1
                    objColumClave.Caption = Help1.Header1
                    objColumClave.Name = Help1.Field1
                    objColumClave.VisibleIndex = 1
                    objColumClave.BestFit()
                    objColumClave.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

                    objColumClave.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColumClave)

                End If
                If Not String.IsNullOrEmpty(Help1.Field2) Then
                    objColumtxt = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColumtxt.FieldName = Help1.Field2
                    objColumtxt.Caption = Help1.Header2
                    objColumtxt.Name = Help1.Field2
                    objColumtxt.BestFit()
                    objColumtxt.VisibleIndex = 2
                    objColumtxt.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColumtxt)

                End If


                If Not String.IsNullOrEmpty(Help1.Field3) Then
                    objColumtxt1 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColumtxt1.FieldName = Help1.Field3
                    objColumtxt1.Caption = Help1.Header3
                    objColumtxt1.VisibleIndex = 3
                    objColumtxt1.BestFit()
                    objColumtxt1.Name = Help1.Field3
                    objColumtxt1.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColumtxt1)
                End If


                If Not String.IsNullOrEmpty(Help1.Field4) Then
                    objColumtxt2 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColumtxt2.FieldName = Help1.Field4
                    objColumtxt2.Caption = Help1.Header4
                    objColumtxt2.Name = Help1.Field4
                    objColumtxt2.BestFit()
                    objColumtxt2.VisibleIndex = 4
                    objColumtxt2.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColumtxt2)
                End If
                If Not String.IsNullOrEmpty(Help1.Field5) Then
                    objColumtxt3 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColumtxt3.FieldName = Help1.Field5
                    objColumtxt3.Caption = Help1.Header5
                    objColumtxt3.Name = Help1.Field5
                    objColumtxt3.BestFit()
                    objColumtxt3.VisibleIndex = 5
                    objColumtxt3.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColumtxt3)
                End If
                If Not String.IsNullOrEmpty(Help1.Field6) Then
                    objColumtxt4 = New DevExpress.XtraGrid.Columns.GridColumn()
                    objColumtxt4.FieldName = Help1.Field6
                    objColumtxt4.Caption = Help1.Header6
                    objColumtxt4.BestFit()
                    objColumtxt4.Name = Help1.Field6
                    objColumtxt4.VisibleIndex = 6
                    objColumtxt4.OptionsColumn.ReadOnly = True
                    objExplorer.AFGVGrid.Columns.Add(objColumtxt4)
                End If

                Help1 = Nothing
                Try
                    objExplorer.AFGVGrid.BestFitColumns()
                Catch

                End Try
                If Not Me.TargetTextBox Is Nothing Then
                    objExplorer.DefaultValue = Me.TargetTextBox.Text
                End If

                objExplorer.ShowDialog()
                drv = objExplorer.SelectedRow
                objExplorer.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(My.Resources.Resources_ERR.Err012_GenericExecution & ex.Message)
        End Try
        Return drv
    End Function


    ''' <summary>
    ''' Shows a lookup for a template field through Funciones.ayudaF4x_ and returns the chosen
    ''' DataRow, or Nothing. It does not use the instance fields.
    ''' </summary>
    Public Shared Function ShowHelp(ByVal objField As CLS_Template_Fields, _
                                    ByVal objHelp As CLS_TabEstInfo, _
                                    ByVal parentFilter As String) As DataRow
        Dim FF As DataRow
        Dim objEbkHlpC1ses As CLS_HELP
        Try
            ' Example: a help with MultipleBookId 3, or a field whose HelpId is 0, returns Nothing
            ' here without querying anything or showing any message.
            If Not objField Is Nothing AndAlso objField.HelpId > 0 AndAlso Not objHelp Is Nothing AndAlso objHelp.Id > 0 AndAlso objHelp.MultipleBookId = 0 Then
                objEbkHlpC1ses = New CLS_HELP
                ' The length check and the table load are two separate GetHelpTable calls, both
                ' using the same help and the same parentFilter.
                If objEbkHlpC1ses.GetHelpTableLength(objHelp, parentFilter) >= 0 Then
                    ' Only the first four field and header pairs are passed, so Field5 and Field6
                    ' never appear in this lookup, unlike in SelectFromHelp.
                    FF = Funciones.ayudaF4x_(objEbkHlpC1ses.GetHelpTable(objHelp, parentFilter), _
                                String.Empty, _
                                objHelp.Description, _
                                objHelp.Field1, _
                                objHelp.Header1, _
                                objHelp.Field2, _
                                objHelp.Header2, _
                                objHelp.Field3, _
                                objHelp.Header3, _
                                objHelp.Field4, _
                                objHelp.Header4)
                Else
                    ' On this branch FF is never assigned, so the function returns Nothing after
                    ' the warning.
                    MessageBox.Show(My.Resources.Resources_ERR.err003_layout, _
                           My.Resources.Resources_ERR.Err019_GenericBox_Name, _
                           MessageBoxButtons.OK, _
                           MessageBoxIcon.Warning)
                End If

            Else
                FF = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(My.Resources.Resources_ERR.err014_layout & ex.TargetSite.Name() & My.Resources.Resources_ERR.Err002_GenericBox_Description & ex.Message, _
            My.Resources.Resources_ERR.Err001_GenericBox_Name, _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
            ' Any error while loading or showing the lookup makes the function return Nothing
            ' after the message.
            FF = Nothing
        End Try
        Return FF
    End Function


End Class
End Namespace
