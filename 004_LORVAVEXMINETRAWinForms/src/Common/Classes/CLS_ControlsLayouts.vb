Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports DevExpress.Utils
Imports DevExpress.XtraLayout
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel

Namespace Common.Classes
''' <summary>
''' Stores and reapplies control layouts as XML through the layout business layer. Each layout is
''' keyed by form name, layout name and extra key, with a default record written in design mode and
''' one record per user login otherwise. The public entry points only choose the branch from the
''' design-mode flag. The private routines check the keys, build the entity and call the business
''' layer. Every routine above the XML helpers at the bottom catches its own errors and writes them
''' to the console, so callers never see a failure.
''' </summary>
Public Class CLS_ControlsLayouts

#Region "CONSULTAS NORMALES"

    ''' <summary>
    ''' Resolves the XML to apply. In design mode it reads the default record, otherwise the current
    ''' user's record. If that is missing, it falls back to the default record, and if that is also
    ''' missing it returns String.Empty. For example, a user with no saved grid layout gets the
    ''' default XML, and a form with neither record gets an empty string. Any exception, including a
    ''' missing current user outside design mode, also yields String.Empty, so callers must treat
    ''' empty as nothing to apply.
    ''' </summary>
    Public Shared Function GetLayoutXml(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String) As String
        Try
            Dim oCLS_eControlLayout_BAL As New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL
            Dim oCLS_eControlLayout_Info As EntityObjects.InternalBooks.CLS_eControlLayout_Info = Nothing
            If Global.LORVAVEX.MINETRA.CoreFoundation.eBook.ModFunciones.DesignMode Then
                oCLS_eControlLayout_Info = oCLS_eControlLayout_BAL.GetDefaultLayout(FormName, LayoutName, ExtraKey)
            Else
                ' Outside design mode this dereferences the global current user, so with no user
                ' set it throws and the catch below turns that into an empty result.
                oCLS_eControlLayout_Info = oCLS_eControlLayout_BAL.GetUserLayout(Global.LORVAVEX.EVRERA.[GLOBAL].gUsuario.Login, FormName, LayoutName, ExtraKey)
            End If
            ' Whitespace-only XML counts as missing, the same test every lookup in this class
            ' applies.
            If oCLS_eControlLayout_Info IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(oCLS_eControlLayout_Info.LayoutXml) Then
                Return oCLS_eControlLayout_Info.LayoutXml
            Else
                ' For a user this is the fallback; in design mode it repeats the default lookup
                ' already made above.
                oCLS_eControlLayout_Info = oCLS_eControlLayout_BAL.GetDefaultLayout(FormName, LayoutName, ExtraKey)
                If oCLS_eControlLayout_Info IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(oCLS_eControlLayout_Info.LayoutXml) Then
                    Return oCLS_eControlLayout_Info.LayoutXml
                Else
                    Return String.Empty
                End If
            End If
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Overload for live controls, which serializes the editor's current layout. Because the other
    ''' overload takes a String, an XML string argument binds there and any other object binds here.
    ''' </summary>
    Public Shared Sub SaveLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal Editor As Object)
        Try
            If Global.LORVAVEX.MINETRA.CoreFoundation.eBook.ModFunciones.DesignMode Then
                SaveDefaultLayoutFromEditor(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, Editor:=Editor)
            Else
                SaveUserLayoutFromEditor(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, Editor:=Editor)
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Overload for XML the caller has already produced, such as the result of
    ''' LayoutCutomProperties.GetCustomLayout; the text is stored as given.
    ''' </summary>
    Public Shared Sub SaveLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal LayoutXml As String)
        Try
            If Global.LORVAVEX.MINETRA.CoreFoundation.eBook.ModFunciones.DesignMode Then
                SaveDefaultLayout(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, LayoutXml:=LayoutXml)
            Else
                SaveUserLayout(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, LayoutXml:=LayoutXml)
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Applies the stored layout to a live control. Outside design mode the user path first applies
    ''' the default and then overlays the user's layout, so a user without a record of their own
    ''' still gets the default.
    ''' </summary>
    Public Shared Sub RestoreLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal Editor As Object)
        Try
            If Global.LORVAVEX.MINETRA.CoreFoundation.eBook.ModFunciones.DesignMode Then
                RestoreDefaultLayoutFromEditor(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, Editor:=Editor)
            Else
                RestoreUserLayoutFromEditor(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, Editor:=Editor)
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento RestoreLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub


    ''' <summary>
    ''' Blanks the default record in design mode; otherwise it rewrites the user's record from the
    ''' current default.
    ''' </summary>
    Public Shared Sub ResetLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String)
        Try
            If Global.LORVAVEX.MINETRA.CoreFoundation.eBook.ModFunciones.DesignMode Then
                ResetDefaultLayout(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey)
            Else
                ResetUserLayout(FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey)
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento ResetLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

#End Region

#Region "PROCEDIMIENTOS PRIVADOS"

    ''' <summary>
    ''' Writes the editor's current layout as the default record. A Nothing editor or a blank form
    ''' name or layout name makes it return silently. ExtraKey is not checked and may be empty or
    ''' Nothing.
    ''' </summary>
    Private Shared Sub SaveDefaultLayoutFromEditor(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal Editor As Object)
        Try
            If Editor Is Nothing OrElse String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            Dim oCLS_eControlLayout_Info As New EntityObjects.InternalBooks.CLS_eControlLayout_Info
            oCLS_eControlLayout_Info.FormName = FormName
            oCLS_eControlLayout_Info.LayoutName = LayoutName
            oCLS_eControlLayout_Info.ExtraKey = ExtraKey
            ' GetLayoutXml(Editor) has no handler of its own, so an object without
            ' SaveLayoutToStream throws here and is logged by the catch below.
            oCLS_eControlLayout_Info.LayoutXml = GetLayoutXml(Editor)
            Dim oCLS_eControlLayout_BAL As New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL
            oCLS_eControlLayout_BAL.SaveDefaultLayout(oCLS_eControlLayout_Info)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveDefaultLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Takes the login of the current user; with no user set nothing is saved and nothing is
    ''' logged.
    ''' </summary>
    Private Shared Sub SaveUserLayoutFromEditor(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal Editor As Object)
        Try
            If Not Global.LORVAVEX.EVRERA.[GLOBAL].gUsuario Is Nothing Then
                SaveUserLayoutFromEditor(User:=Global.LORVAVEX.EVRERA.[GLOBAL].gUsuario.Login, FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, Editor:=Editor)
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveUserLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Same as the default save but keyed by the given login; a blank login also makes it do
    ''' nothing.
    ''' </summary>
    Private Shared Sub SaveUserLayoutFromEditor(ByVal User As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal Editor As Object)
        Try
            If Editor Is Nothing OrElse String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(User) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            Dim oCLS_eControlLayout_Info As New EntityObjects.InternalBooks.CLS_eControlLayout_Info
            oCLS_eControlLayout_Info.FormName = FormName
            oCLS_eControlLayout_Info.LayoutName = LayoutName
            oCLS_eControlLayout_Info.ExtraKey = ExtraKey
            oCLS_eControlLayout_Info.LayoutXml = GetLayoutXml(Editor)
            Dim oCLS_eControlLayout_BAL As New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL
            oCLS_eControlLayout_BAL.SaveUserLayout(User, oCLS_eControlLayout_Info)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveUserLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' String variant of the default save. Unlike the editor variant it also refuses blank XML, so
    ''' this path can never clear a record; only ResetDefaultLayout writes an empty one.
    ''' </summary>
    Private Shared Sub SaveDefaultLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal LayoutXml As String)
        Try
            If String.IsNullOrWhiteSpace(LayoutXml) OrElse String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            Dim oCLS_eControlLayout_Info As New EntityObjects.InternalBooks.CLS_eControlLayout_Info
            oCLS_eControlLayout_Info.FormName = FormName
            oCLS_eControlLayout_Info.LayoutName = LayoutName
            oCLS_eControlLayout_Info.ExtraKey = ExtraKey
            oCLS_eControlLayout_Info.LayoutXml = LayoutXml
            Dim oCLS_eControlLayout_BAL As New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL
            oCLS_eControlLayout_BAL.SaveDefaultLayout(oCLS_eControlLayout_Info)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveDefaultLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Same current-user guard as the editor variant: without a user the call does nothing.
    ''' </summary>
    Private Shared Sub SaveUserLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal LayoutXml As String)
        Try
            If Not Global.LORVAVEX.EVRERA.[GLOBAL].gUsuario Is Nothing Then
                SaveUserLayout(User:=Global.LORVAVEX.EVRERA.[GLOBAL].gUsuario.Login, FormName:=FormName, LayoutName:=LayoutName, ExtraKey:=ExtraKey, LayoutXml:=LayoutXml)
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveUserLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' A blank XML, layout name, login or form name each makes this return without saving.
    ''' </summary>
    Private Shared Sub SaveUserLayout(ByVal User As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal LayoutXml As String)
        Try
            If String.IsNullOrWhiteSpace(LayoutXml) OrElse String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(User) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            Dim oCLS_eControlLayout_Info As New EntityObjects.InternalBooks.CLS_eControlLayout_Info
            oCLS_eControlLayout_Info.FormName = FormName
            oCLS_eControlLayout_Info.LayoutName = LayoutName
            oCLS_eControlLayout_Info.ExtraKey = ExtraKey
            oCLS_eControlLayout_Info.LayoutXml = LayoutXml
            Dim oCLS_eControlLayout_BAL As New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL
            oCLS_eControlLayout_BAL.SaveUserLayout(User, oCLS_eControlLayout_Info)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento SaveUserLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub


    ''' <summary>
    ''' Reapplies the default record. A LayoutControl is first reset to its design-time arrangement,
    ''' so the outcome does not depend on any layout applied to it earlier.
    ''' </summary>
    Private Shared Sub RestoreDefaultLayoutFromEditor(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByRef Editor As Object)
        Try
            If Editor Is Nothing OrElse String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            If IsLayoutControl(Editor) Then CType(Editor, LayoutControl).SetDefaultLayout()
            Dim oCLS_eControlLayout_Info As EntityObjects.InternalBooks.CLS_eControlLayout_Info = New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL().GetDefaultLayout(FormName, LayoutName, ExtraKey)
            If oCLS_eControlLayout_Info IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(oCLS_eControlLayout_Info.LayoutXml) Then
                If IsGridView(Editor) Then
                    ' Restoring a grid can change its set of columns. The columns present before
                    ' the restore are therefore captured by field name, caption and visibility.
                    ' CloneGridColumns afterwards brings the column set back to that snapshot,
                    ' while columns common to both keep their restored settings.
                    Dim listGridColumns As List(Of GridColumn) = DeepCopyGridColumns(CType(Editor, GridView))
                    Dim layoutXML As String = oCLS_eControlLayout_Info.LayoutXml
                    RestoreLayout(Editor, layoutXML)
                    CloneGridColumns(CType(Editor, GridView), listGridColumns)
                Else
                    RestoreLayout(Editor, oCLS_eControlLayout_Info.LayoutXml)
                End If
            Else
                ' With no stored default, the control's own current layout is saved and
                ' immediately restored onto itself. A DockManager is left untouched on this path.
                If Not IsDockManager(Editor) Then
                    ' Resetearlos
                    Dim strSavedLayout As String = GetLayoutXml(Editor)
                    RestoreLayout(Editor, strSavedLayout)
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento RestoreDefaultLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    Private Shared Sub RestoreUserLayoutFromEditor(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByRef Editor As Object)
        Try
            ' Uses the global current user's login; with no user set the dereference throws and
            ' the catch logs it.
            RestoreUserLayoutFromEditor(Global.LORVAVEX.EVRERA.[GLOBAL].gUsuario.Login, FormName, LayoutName, ExtraKey, Editor)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento RestoreUserLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    Private Shared Sub RestoreUserLayoutFromEditor(ByVal User As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByRef Editor As Object)
        Try
            If Editor Is Nothing OrElse String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(User) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            ' The default is applied first, so the user's layout is laid over it. If the user has
            ' no record, the control stays on the result of the default restore.
            RestoreDefaultLayoutFromEditor(FormName, LayoutName, ExtraKey, Editor)
            ' For a LayoutControl the arrangement is reset to the design-time one again after the
            ' default was applied. What remains is the user's XML over the design-time
            ' arrangement, or the design-time arrangement itself when the user has no record.
            If IsLayoutControl(Editor) Then CType(Editor, LayoutControl).SetDefaultLayout()
            Dim oCLS_eControlLayout_Info As EntityObjects.InternalBooks.CLS_eControlLayout_Info = New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL().GetUserLayout(User, FormName, LayoutName, ExtraKey)
            If oCLS_eControlLayout_Info IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(oCLS_eControlLayout_Info.LayoutXml) Then
                If IsGridView(Editor) Then
                    Dim listGridColumns As List(Of GridColumn) = DeepCopyGridColumns(CType(Editor, GridView))
                    RestoreLayout(Editor, oCLS_eControlLayout_Info.LayoutXml)
                    CloneGridColumns(CType(Editor, GridView), listGridColumns)
                Else
                    RestoreLayout(Editor, oCLS_eControlLayout_Info.LayoutXml)
                End If
            Else
                ' Same self round trip as the default restore when the user has no record, again
                ' skipping a DockManager.
                If Not IsDockManager(Editor) Then
                    ' Resetearlos
                    Dim strSavedLayout As String = GetLayoutXml(Editor)
                    RestoreLayout(Editor, strSavedLayout)
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento RestoreUserLayoutFromEditor de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Stores an empty XML string as the default record. Since GetLayoutXml treats whitespace as
    ''' missing, the record then behaves as if it did not exist.
    ''' </summary>
    Private Shared Sub ResetDefaultLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String)
        Try
            If String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            Dim oCLS_eControlLayout_Info As New EntityObjects.InternalBooks.CLS_eControlLayout_Info
            oCLS_eControlLayout_Info.FormName = FormName
            oCLS_eControlLayout_Info.LayoutName = LayoutName
            oCLS_eControlLayout_Info.ExtraKey = ExtraKey
            oCLS_eControlLayout_Info.LayoutXml = String.Empty
            Dim oCLS_eControlLayout_BAL As New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL
            oCLS_eControlLayout_BAL.SaveDefaultLayout(oCLS_eControlLayout_Info)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento ResetDefaultLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    Private Shared Sub ResetUserLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String)
        Try
            ResetUserLayout(Global.LORVAVEX.EVRERA.[GLOBAL].gUsuario.Login, FormName, LayoutName, ExtraKey)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento ResetUserLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the default reset, this copies the current default XML into the user's record rather
    ''' than blanking it. When no default record exists, the user's XML becomes String.Empty and
    ''' later lookups fall through to nothing.
    ''' </summary>
    Private Shared Sub ResetUserLayout(ByVal User As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String)
        Try
            If String.IsNullOrWhiteSpace(LayoutName) OrElse String.IsNullOrWhiteSpace(User) OrElse String.IsNullOrWhiteSpace(FormName) Then Exit Sub
            Dim oCLS_eControlLayout_Info As New EntityObjects.InternalBooks.CLS_eControlLayout_Info
            oCLS_eControlLayout_Info.FormName = FormName
            oCLS_eControlLayout_Info.LayoutName = LayoutName
            oCLS_eControlLayout_Info.ExtraKey = ExtraKey
            oCLS_eControlLayout_Info.LayoutXml = String.Empty
            Dim defaultLayout As EntityObjects.InternalBooks.CLS_eControlLayout_Info
            Dim oCLS_eControlLayout_BAL As New BusinessLayer.InternalBooks.CLS_eControlLayout_BAL
            ' A default record whose XML is Nothing or empty is copied as it is.
            defaultLayout = oCLS_eControlLayout_BAL.GetDefaultLayout(FormName, LayoutName, ExtraKey)
            If defaultLayout IsNot Nothing Then
                oCLS_eControlLayout_Info.LayoutXml = defaultLayout.LayoutXml
            End If
            oCLS_eControlLayout_BAL.SaveUserLayout(User, oCLS_eControlLayout_Info)
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento ResetUserLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

#End Region

#Region "LAYOUT STRING BUILDER"
    ''' <summary>
    ''' Builds and reads a VarCustomProperties element appended to a control's layout XML. The
    ''' element holds extra property values as nested elements named after a dotted property path.
    ''' Values are queued with AddCustomProperty or AddCustomPropertyFromEditor and written by
    ''' GetCustomLayout. They are read back as a flat list by GetCustomProperties or pushed onto an
    ''' object by reflection with SetObjectCustomProperties. The only state is each instance's
    ''' pending list.
    ''' </summary>
    Public Class LayoutCutomProperties
        ''' <summary>
        ''' One pending or read-back entry: a dotted path such as OptionsView.ShowGroupPanel and its
        ''' value, normally in string form.
        ''' </summary>
        Public Class CustomProperty
            Public Property PropertyName As String
            Public Property PropertyValue As Object
        End Class
        ''' <summary>
        ''' Entries are kept in insertion order; duplicate paths are all kept and all processed by
        ''' GetCustomLayout.
        ''' </summary>
        Private _oListCustomProperties As List(Of CustomProperty) = New List(Of CustomProperty)
        ''' <summary>
        ''' A blank name or a blank value is silently dropped, so an empty string is never stored as
        ''' a custom value.
        ''' </summary>
        Public Sub AddCustomProperty(PropertyName As String, Value As String)
            If Not String.IsNullOrWhiteSpace(PropertyName) AndAlso Not String.IsNullOrWhiteSpace(Value) Then
                _oListCustomProperties.Add(New CustomProperty With {.PropertyName = PropertyName, .PropertyValue = Value})
            End If
        End Sub
        Public Sub AddCustomPropertyFromEditor(PropertyName As String, editor As Object)
            Try
                If String.IsNullOrWhiteSpace(PropertyName) OrElse editor Is Nothing Then Return
                ' Walks the dotted path by reflection from the editor, looking up each segment on
                ' the runtime type of the value reached so far. For Appearance.BackColor, prop
                ' ends as the BackColor property and obj as its current value.
                Dim propertyNames() As String = PropertyName.Trim().Split(New Char() {"."c})
                Dim obj As Object = editor
                Dim prop As System.Reflection.PropertyInfo = Nothing
                If propertyNames.Length > 0 Then
                    For Each item In propertyNames
                        If obj IsNot Nothing Then prop = obj.GetType().GetProperty(item)
                        If prop IsNot Nothing Then obj = prop.GetValue(obj)
                    Next
                End If
                If prop IsNot Nothing AndAlso obj IsNot Nothing Then
                    ' The value is recorded only when the property has no usable
                    ' DefaultValueAttribute or differs from it when both are compared by ToString.
                    ' A value equal to the declared default is skipped, so only changed values
                    ' reach the XML.
                    Dim defaultValues() As DefaultValueAttribute = prop.GetCustomAttributes(GetType(DefaultValueAttribute), False)
                    If defaultValues.Count <= 0 OrElse defaultValues(0).Value Is Nothing OrElse defaultValues(0).Value.ToString() <> obj.ToString() Then
                        ' Colors become ARGB integers and fonts go through FontConverter, matching
                        ' the conversions SetValueByDataType applies when reading back. Any other
                        ' value is handed on as it is when the property is an enum, and as its
                        ' ToString otherwise.
                        If TypeOf obj Is Color Then
                            obj = CType(obj, Color).ToArgb().ToString()
                        ElseIf TypeOf obj Is Font Then
                            obj = New FontConverter().ConvertToString(obj)
                        Else
                            obj = If(prop.PropertyType.IsEnum, obj, obj.ToString())
                        End If
                        AddCustomProperty(PropertyName, obj)
                    End If
                End If
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo añadir la propiedad {0} al layout personalizado", ex.Message))
            End Try
        End Sub
        ''' <summary>
        ''' Returns the VarCustomProperties child of the layout root as XML text. It returns Nothing
        ''' when the XML is blank or has no such child. Malformed XML raises a wrapped exception.
        ''' </summary>
        Private Function GetXmlFragment(LayoutXml As String) As String
            Try
                If Not String.IsNullOrWhiteSpace(LayoutXml) Then
                    ' Only a direct child of the root is found; an element of that name deeper in
                    ' the layout is ignored.
                    Dim oXmlElement As XElement = XElement.Parse(LayoutXml).Element("VarCustomProperties")
                    If oXmlElement IsNot Nothing Then Return oXmlElement.ToString()
                End If
                Return Nothing
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo obtener el fragmento xml que indica las propiedades personalizadas: {0}", ex.Message))
            End Try
        End Function
        ''' <summary>
        ''' Serializes the editor's layout, merges the pending entries into a VarCustomProperties
        ''' child of the root, and returns the whole document. With no pending entries the plain
        ''' layout comes back unchanged. A Nothing editor or an empty layout gives Nothing.
        ''' </summary>
        Public Function GetCustomLayout(Editor As Object) As String
            Try
                If Editor Is Nothing Then Return Nothing
                Dim strLayoutXml As String = GetLayoutXml(Editor)
                If String.IsNullOrWhiteSpace(strLayoutXml) Then Return Nothing
                Dim oXEle As XElement = XElement.Parse(strLayoutXml)
                If Not _oListCustomProperties Is Nothing AndAlso _oListCustomProperties.Count > 0 Then
                    Dim oVarCustomProperiesXEle As XElement = oXEle.Element("VarCustomProperties")
                    If oVarCustomProperiesXEle Is Nothing Then oVarCustomProperiesXEle = New XElement("VarCustomProperties")
                    For Each item In _oListCustomProperties
                        If Not String.IsNullOrWhiteSpace(item.PropertyName) Then
                            ' Each path segment becomes one nested element, created when missing.
                            ' For example, OptionsView.ShowGroupPanel with value False yields
                            ' VarCustomProperties/OptionsView/ShowGroupPanel holding False. A
                            ' later OptionsView.ShowIndicator reuses the same OptionsView element.
                            Dim splitedProperiesCollec() As String = item.PropertyName.Split(New String() {"."}, StringSplitOptions.RemoveEmptyEntries)
                            Dim currentEle As XElement = oVarCustomProperiesXEle
                            Dim xEle As XElement
                            For i As Integer = 0 To splitedProperiesCollec.Length - 1 Step 1
                                xEle = currentEle.Element(splitedProperiesCollec(i).Trim())
                                If xEle Is Nothing Then
                                    xEle = New XElement(splitedProperiesCollec(i).Trim())
                                    currentEle.Add(xEle)
                                End If
                                ' Text is written only to elements without children. The last
                                ' segment gets the value, so a repeated path overwrites the
                                ' earlier one and the last entry wins. An intermediate segment
                                ' that is still a leaf has its text cleared, so an earlier entry A
                                ' = X loses X once A.B is added.
                                If Not xEle.HasElements Then
                                    If i >= splitedProperiesCollec.Length - 1 Then
                                        xEle.Value = item.PropertyValue
                                    Else
                                        xEle.Value = String.Empty
                                    End If
                                End If
                                currentEle = xEle
                            Next
                        End If
                    Next
                    ' Added as a child of the layout root, which is where GetXmlFragment looks for
                    ' it.
                    oXEle.Add(oVarCustomProperiesXEle)
                End If
                Return oXEle.ToString
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo generar el layout personalizado: {0}", ex.Message))
            End Try
        End Function
        ''' <summary>
        ''' Reads the fragment back as a flat list, the inverse of GetCustomLayout. Each leaf
        ''' element becomes one entry named by the chain of element names up to VarCustomProperties,
        ''' joined by dots. Leaves with blank text are left out. A layout without the fragment gives
        ''' an empty list, never Nothing.
        ''' </summary>
        Public Function GetCustomProperties(LayoutXml As String) As List(Of CustomProperty)
            Try
                Dim oListCustomProperties As New List(Of CustomProperty)
                Dim strXmlFragment As String = GetXmlFragment(LayoutXml)
                If String.IsNullOrWhiteSpace(strXmlFragment) Then Return oListCustomProperties
                Dim oVarCustomProperiesXEle As XElement = XElement.Parse(strXmlFragment)
                Dim oListElements As New List(Of XElement)
                GetXmlElements(oParent:=oVarCustomProperiesXEle, elements:=oListElements)

                For Each xele In oListElements
                    Try
                        Dim strPropertyName As String = String.Empty

                        Dim xEleAux As XElement = xele

                        ' Climbs from the leaf toward the root, prepending each name. A leaf
                        ' ShowGroupPanel under OptionsView builds ShowGroupPanel, then
                        ' OptionsView.ShowGroupPanel, and stops at VarCustomProperties.
                        Do
                            If String.IsNullOrWhiteSpace(strPropertyName) Then
                                strPropertyName = xEleAux.Name.ToString()
                            Else
                                strPropertyName = xEleAux.Name.ToString() & "." & strPropertyName
                            End If
                            xEleAux = xEleAux.Parent
                        Loop While Not xEleAux Is Nothing AndAlso xEleAux.Name.ToString() <> "VarCustomProperties"
                        If Not String.IsNullOrWhiteSpace(xele.Value) Then oListCustomProperties.Add(New CustomProperty With {.PropertyName = strPropertyName, .PropertyValue = xele.Value})
                    Catch ex As Exception
                        ' A failure on one leaf is logged and the remaining leaves are still read.
                        Console.WriteLine(String.Format("No se pudo obtener las propiedades personalizadas: {0}", ex.Message))
                    End Try
                Next
                Return oListCustomProperties
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo obtener las propiedades personalizadas: {0}", ex.Message))
            End Try
        End Function
        ''' <summary>
        ''' Applies the fragment found in LayoutXml to the editor by reflection. Blank XML, a
        ''' missing fragment or a Nothing editor do nothing. Neither ByRef argument is reassigned
        ''' along this path.
        ''' </summary>
        Public Sub SetObjectCustomProperties(ByRef Editor As Object, ByRef LayoutXml As String)
            Try
                If Editor Is Nothing OrElse String.IsNullOrWhiteSpace(LayoutXml) Then Exit Sub
                Dim strXmlFragment As String = GetXmlFragment(LayoutXml)
                If String.IsNullOrWhiteSpace(strXmlFragment) Then Exit Sub
                Dim oVarCustomProperiesXEle As XElement = XElement.Parse(strXmlFragment)
                SetObjectCustomProperties(Editor:=Editor, element:=oVarCustomProperiesXEle)
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo obtener las propiedades personalizadas en el objeto: {0}", ex.Message))
            End Try
        End Sub
        ''' <summary>
        ''' For each child element, finds the property of that name on the object's runtime type. An
        ''' element with children recurses into the value the property currently returns, and a
        ''' Nothing value ends that branch. A leaf is converted and assigned. Names without a
        ''' matching property are ignored, and a failure on one element is logged without stopping
        ''' the others.
        ''' </summary>
        Private Sub SetObjectCustomProperties(ByRef Editor As Object, element As XElement)
            Try
                If Editor Is Nothing OrElse element Is Nothing Then Exit Sub
                Dim xeles() As XNode = element.Nodes().ToArray
                If xeles IsNot Nothing AndAlso xeles.Length > 0 Then
                    Dim oType As Type = Editor.GetType()
                    For i As Integer = 0 To xeles.Length - 1 Step 1
                        Dim itemX As XNode = xeles(i)
                        Dim xele As XElement = TryCast(itemX, XElement)
                        Try
                            If Not xele Is Nothing Then
                                Dim oPropertyInfo As System.Reflection.PropertyInfo = GetPropertyInfo(oType, xele.Name.ToString())
                                If Not oPropertyInfo Is Nothing Then
                                    If xele.HasElements Then
                                        SetObjectCustomProperties(Editor:=oPropertyInfo.GetValue(Editor), element:=xele)
                                    Else
                                        ' Blank leaf text is skipped, so a stored empty value
                                        ' never overwrites a property.
                                        If Not String.IsNullOrWhiteSpace(xele.Value) Then SetValueByDataType(Element:=xele, Editor:=Editor, propertyInfo:=oPropertyInfo)
                                    End If
                                End If
                            End If
                        Catch crean As Exception
                            Console.WriteLine(String.Format("No se pudo añadir la propiedad {0}: {1}", itemX.ToString(), crean.Message))
                        End Try
                    Next
                End If
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo obtener las propiedades personalizadas en el objeto: {0}", ex.Message))
            End Try
        End Sub
        ''' <summary>
        ''' Collects the leaf elements below oParent depth-first in document order. An element
        ''' without child elements counts as a leaf, including the starting one.
        ''' </summary>
        Private Sub GetXmlElements(oParent As XElement, elements As List(Of XElement))
            Try
                If oParent.HasElements Then
                    Dim _Nodes() As XNode = oParent.Nodes().ToArray()
                    For i As Integer = 0 To _Nodes.Length - 1 Step 1
                        Dim xele As XElement = TryCast(_Nodes(i), XElement)
                        GetXmlElements(oParent:=xele, elements:=elements)
                    Next
                Else
                    elements.Add(oParent)
                End If
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo obtener los elemet desde el objeto xml indicado: {0}", ex.Message))
            End Try
        End Sub
        ''' <summary>
        ''' Tries the exact name first, and a plain miss returns Nothing without any fallback.
        ''' Type.GetProperty throws AmbiguousMatchException when several public properties share the
        ''' name, for instance one hidden in a derived class. In that case the first
        ''' case-insensitive match from GetProperties is taken. Any failure there yields Nothing,
        ''' which callers treat as no such property.
        ''' </summary>
        Private Function GetPropertyInfo(ByVal type As Type, ByVal propertyName As String) As System.Reflection.PropertyInfo
            Dim propertyInfo As System.Reflection.PropertyInfo = Nothing
            Try
                propertyInfo = type.GetProperty(propertyName)
            Catch
                Try
                    Dim properties As System.Reflection.PropertyInfo() = type.GetProperties()
                    For i As Integer = 0 To properties.Length - 1 Step 1
                        Dim oPropertyInfo As System.Reflection.PropertyInfo = properties(i)
                        If oPropertyInfo.Name.Equals(propertyName, StringComparison.OrdinalIgnoreCase) Then
                            propertyInfo = oPropertyInfo
                            Exit For
                        End If
                    Next
                Catch
                End Try
            End Try
            Return propertyInfo
        End Function
        ''' <summary>
        ''' Converts the element text back to the property's type: fonts through FontConverter,
        ''' colors from the stored ARGB integer, TimeSpan only in exact hh:mm:ss form under the
        ''' invariant culture, and everything else through CTypeDynamic. When the result is Nothing,
        ''' such as 1.02:00:00 or 25:00:00 for a TimeSpan, the property keeps its value. A
        ''' conversion that throws is wrapped here and logged per element by the caller.
        ''' </summary>
        Private Sub SetValueByDataType(Element As XElement, ByRef Editor As Object, propertyInfo As System.Reflection.PropertyInfo)
            Try
                Dim value As Object = Nothing
                Dim currentType As Type = propertyInfo.PropertyType
                If currentType Is GetType(Font) Then
                    Dim oFontConverter As New FontConverter()
                    value = TryCast(oFontConverter.ConvertFromString(Element.Value), Font)
                ElseIf currentType Is GetType(Color) Then
                    ' CInt on the stored text, so text that is not an integer throws and that
                    ' element is skipped.
                    value = System.Drawing.Color.FromArgb(CInt(Element.Value))
                ElseIf currentType Is GetType(TimeSpan) Then
                    Dim oTimeSpan As TimeSpan
                    If TimeSpan.TryParseExact(Element.Value.ToString(), "hh\:mm\:ss", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.TimeSpanStyles.None, oTimeSpan) Then
                        value = oTimeSpan
                    End If
                Else
                    value = CTypeDynamic(Element.Value, propertyInfo.PropertyType)
                End If
                ' The third argument is the index list, which is Nothing for an ordinary property.
                If Not value Is Nothing Then propertyInfo.SetValue(Editor, value, Nothing)
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo transformar el valor del xml en el objeto: {0}", ex.Message))
            End Try
        End Sub
    End Class

#End Region

#Region "LAYOUT HELPER"

#Region "HELPER"

    ''' <summary>
    ''' Restaura el Layout del control indicado a partir de su xml.
    ''' </summary>
    ''' <param name="Editor">Control al que se va a restaurar el Layout.</param>
    ''' <param name="LayoutXml">Xml que determina el Layout del control.</param>
    Public Shared Sub RestoreLayout(ByRef Editor As Object, ByVal LayoutXml As String)
        ' Turns the XML into UTF-8 bytes and feeds them to the control's RestoreLayoutFromStream
        ' through late binding, so any object exposing that method works. Only a GridView gets the
        ' full-layout option; other controls use their own default options. A Nothing editor or
        ' blank XML does nothing, and errors are logged rather than raised.
        Try
            If Not Editor Is Nothing AndAlso Not String.IsNullOrWhiteSpace(LayoutXml) Then
                Using ms As New System.IO.MemoryStream(Text.Encoding.UTF8.GetBytes(LayoutXml))
                    ms.Position = 0
                    ' Exact type comparison, so a class derived from GridView takes the else
                    ' branch without the full-layout option.
                    If Editor.GetType() = GetType(DevExpress.XtraGrid.Views.Grid.GridView) Then
                        Editor.RestoreLayoutFromStream(ms, OptionsLayoutBase.FullLayout)
                    Else
                        Editor.RestoreLayoutFromStream(ms)
                    End If
                End Using
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("Error en el procedimiento RestoreLayout de ControlsLayouts: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Obtiene el Layout del control indicado en formato xml.
    ''' </summary>
    ''' <param name="Editor">El objeto del cual se va a obtener el Layout.</param>
    ''' <returns>Layout de la posicion de los controles del objeto.</returns>
    Public Shared Function GetLayoutXml(ByVal Editor As Object) As String
        ' Mirror of RestoreLayout: the control writes its layout into a memory stream, which is
        ' rewound and read back as text. A Nothing editor gives String.Empty. There is no error
        ' handling here, so a control without SaveLayoutToStream, or a failing save, throws to the
        ' caller.
        Dim strRet As String = String.Empty
        If Not Editor Is Nothing Then
            Using memStream As New System.IO.MemoryStream
                If Editor.GetType() = GetType(DevExpress.XtraGrid.Views.Grid.GridView) Then
                    Editor.SaveLayoutToStream(memStream, OptionsLayoutBase.FullLayout)
                Else
                    Editor.SaveLayoutToStream(memStream)
                End If
                memStream.Seek(0, IO.SeekOrigin.Begin)
                memStream.Position = 0
                ' StreamReader honours a byte-order mark and otherwise reads UTF-8, which matches
                ' the UTF-8 bytes RestoreLayout feeds back.
                Using sr As New System.IO.StreamReader(memStream)
                    strRet = sr.ReadToEnd()
                    sr.Close()
                End Using
            End Using
        End If
        Return strRet
    End Function

    ''' <summary>
    ''' These type tests compare the exact runtime type, so subclasses of GridView, DockManager,
    ''' LayoutControl or SchedulerControl all return False.
    ''' </summary>
    Private Shared Function IsGridView(ByVal obj As Object) As Boolean
        If Not obj Is Nothing AndAlso obj.GetType() = GetType(GridView) Then Return True
        Return False
    End Function

    Private Shared Function IsDockManager(ByVal obj As Object) As Boolean
        If Not obj Is Nothing AndAlso obj.GetType() = GetType(DevExpress.XtraBars.Docking.DockManager) Then Return True
        Return False
    End Function

    Private Shared Function IsLayoutControl(ByVal obj As Object) As Boolean
        If Not obj Is Nothing AndAlso obj.GetType() = GetType(LayoutControl) Then Return True
        Return False
    End Function

    Private Shared Function IsSchedulerControl(ByVal obj As Object) As Boolean
        If Not obj Is Nothing AndAlso obj.GetType() = GetType(DevExpress.XtraScheduler.SchedulerControl) Then Return True
        Return False
    End Function

#End Region

#Region "INLINE REGION"

    ''' <summary>
    ''' Crea un Clon de las columnas de GridView indicado.
    ''' </summary>
    ''' <param name="GridView">GridView del cual se va a realizar el clonado de las columnas.</param>
    ''' <returns>Lista de GridColumn clonados.</returns>
    Private Shared Function DeepCopyGridColumns(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView) As List(Of DevExpress.XtraGrid.Columns.GridColumn)
        ' The snapshot holds new, unattached columns that copy only field name, caption and
        ' visibility; width, order and other column settings are not carried over.
        Dim listGridColumns As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
        Try
            For Each oGridColumn As DevExpress.XtraGrid.Columns.GridColumn In GridView.Columns
                listGridColumns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.FieldName = oGridColumn.FieldName,
                                                                                     .Caption = oGridColumn.Caption,
                                                                                     .Visible = oGridColumn.Visible})
            Next
            Return listGridColumns
        Catch ex As Exception
            Throw New Exception(String.Format("No se pudo crear el clone de las columnas: {0}.", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Clona las columnas indicadas a un GridView indicado.
    ''' </summary>
    ''' <param name="GridView">GridView al que se le indicara las columnas a clonar.</param>
    ''' <param name="GridOrigin">Columnas de las cuales se van a clonar.</param>
    Private Shared Sub CloneGridColumns(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByVal GridOrigin As List(Of DevExpress.XtraGrid.Columns.GridColumn))
        Try
            ' Takes the same kind of snapshot of the columns after the restore, so the two sets
            ' can be compared by FieldName.
            Dim oListGridColumns As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
            For Each oGridColumn As DevExpress.XtraGrid.Columns.GridColumn In GridView.Columns
                oListGridColumns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.FieldName = oGridColumn.FieldName,
                                                                                      .Caption = oGridColumn.Caption,
                                                                                      .Visible = oGridColumn.Visible})
            Next

            ' Buscando columnas nuevas
            Dim listGridColumnsRemove As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
            ' Columns present after the restore but not before are scheduled for removal. For
            ' example, before A, B, C and after A, B, D gives D to remove and C to add back.
            For Each oNewGridColumn As DevExpress.XtraGrid.Columns.GridColumn In oListGridColumns
                If GridOrigin.Find(Function(oGridColumn) oGridColumn.FieldName = oNewGridColumn.FieldName) Is Nothing Then
                    listGridColumnsRemove.Add(oNewGridColumn)
                End If
            Next
            ' Buscando columnas borradas
            Dim listGridColumnsAdd As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
            ' Columns present before but gone after the restore are scheduled to be re-added. They
            ' come back only with the field name, caption and visibility captured before the
            ' restore.
            For Each oGridColumn As DevExpress.XtraGrid.Columns.GridColumn In GridOrigin
                If oListGridColumns.Find(Function(oGridColumn1) oGridColumn1.FieldName = oGridColumn.FieldName) Is Nothing Then
                    listGridColumnsAdd.Add(oGridColumn)
                End If
            Next
            ' Removal looks up the live column by field name, because the snapshot objects are not
            ' the grid's own columns; a column that is already gone is skipped.
            listGridColumnsRemove.ForEach(Sub(oGridColumn)
                                              Dim columnToRemove As DevExpress.XtraGrid.Columns.GridColumn = GridView.Columns.ColumnByFieldName(oGridColumn.FieldName)
                                              If columnToRemove IsNot Nothing Then GridView.Columns.Remove(columnToRemove)
                                          End Sub)
            listGridColumnsAdd.ForEach(Sub(oGridColumn)
                                           ' The earlier snapshot objects themselves are added;
                                           ' they were created fresh and never attached to a grid
                                           ' before.
                                           GridView.Columns.Add(oGridColumn)
                                       End Sub)
        Catch ex As Exception
            Throw New Exception(String.Format("No se pudo clonar las columnas al gridview: {0}.", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Remueve del layout los grupos que no contienen controles.
    ''' </summary>
    ''' <param name="LayoutControl">Layout del cual se van a remover los grupos sin controles.</param>
    ''' <returns>Numero de grupos removidos.</returns>
    Public Shared Function RemoveGroupsWithoutControls(ByVal LayoutControl As LayoutControl) As Integer
        ' Candidates are collected first and removed afterwards, because Items is enumerated
        ' lazily through Where and removing during that enumeration would change the collection
        ' being iterated. Both plain groups and tabbed groups are tested with
        ' LayoutItemHasControls.
        Dim listLayoutGroups As New List(Of BaseLayoutItem)
        For Each oGroup As BaseLayoutItem In LayoutControl.Items.Where(Function(BaseItem As BaseLayoutItem) BaseItem.IsGroup OrElse BaseItem.GetType() = GetType(TabbedControlGroup))
            If Not LayoutItemHasControls(BaseItem:=oGroup) Then listLayoutGroups.Add(item:=oGroup)
        Next
        For Each oGroup In listLayoutGroups
            ' A group that is a tab page is first detached from its tabbed group and only then
            ' removed from the layout.
            If oGroup.IsGroup Then
                Dim oGroupControl As LayoutControlGroup = TryCast(oGroup, LayoutControlGroup)
                If oGroupControl.IsInTabbedGroup Then oGroupControl.ParentTabbedGroup.RemoveTabPage(CType(oGroup, LayoutGroup))
            End If
            ' Este método Remover el componente del layout
            LayoutControl.Remove(oGroup)
        Next
        ' The count of removed groups, which is zero when every group holds at least one control.
        Return listLayoutGroups.Count
    End Function

    ''' <summary>
    ''' Determina si el item LayoutItem contiene controles y no son grupos
    ''' </summary>
    ''' <param name="BaseItem">Item a evaluar.</param>
    ''' <returns>True si el item tiene un control o contiene algun control.</returns>
    Public Shared Function LayoutItemHasControls(ByVal BaseItem As BaseLayoutItem) As Boolean
        ' Recursive test by exact item type. A tabbed group counts if any tab page holds a
        ' control, a group if any of its items does, and a control item if its Control is set. Any
        ' other item type, including subclasses of these three, returns False, so a group holding
        ' only such items counts as empty.
        Select Case BaseItem.GetType()
            Case GetType(TabbedControlGroup)
                Dim _tabbedControlGroup As TabbedControlGroup = TryCast(BaseItem, TabbedControlGroup)
                For Each obj As LayoutControlGroup In _tabbedControlGroup.TabPages
                    If LayoutItemHasControls(obj) Then
                        ' Si encuentra un control dentro del grupo => No se elimina nada ya que el grupo contiene controles
                        Return True
                    End If
                Next
            Case GetType(LayoutControlGroup)
                Dim _layoutControlGroup As LayoutControlGroup = TryCast(BaseItem, LayoutControlGroup)
                For Each obj As BaseLayoutItem In _layoutControlGroup.Items
                    If LayoutItemHasControls(obj) Then
                        ' Si encuentra un control dentro del grupo => No se elimina nada ya que el grupo contiene controles
                        Return True
                    End If
                Next
            Case GetType(DevExpress.XtraLayout.LayoutControlItem)
                ' TryCast cannot fail here, since the case matched the exact type.
                If TryCast(BaseItem, LayoutControlItem).Control IsNot Nothing Then
                    ' Si encuentra un control dentro del grupo => No se elimina nada ya que el grupo contiene controles
                    Return True
                End If
        End Select
        Return False
    End Function

#End Region

#End Region

End Class
End Namespace
