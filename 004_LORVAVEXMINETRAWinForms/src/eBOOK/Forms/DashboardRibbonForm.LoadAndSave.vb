' Loads, edits and saves dashboards in the DevExpress designer this form hosts, either from XML
' content handed in by a caller or from files the user picks. When opened from a dashboard, each
' SQL query parameter in the stored XML is overwritten with answers collected from the user before
' the designer loads it. OnConfigureDataConnection then points the data sources at the configured
' SQL Server and merges their report questions into AllQuestions. Saving writes AES-encrypted XML,
' then refreshes DashboardXMLContent, DashboardXMLName and _dashboardFilePath so a later plain
' Save reuses that file. The handlers share bEnableEvents as a re-entry guard, clearing it while
' they work and restoring it in Finally.
Imports System.IO
Imports DevExpress.DashboardWin.Bars
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.GLOBAL

Namespace eBOOK.Forms
Partial Public Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    Private StringResources As ConvertToRangeFilterBarItem
    Private _clearFilterBarItem As ClearFilterBarItem
    ''' <summary>
    ''' Set when a caller supplies XML content; it makes OnConfigureDataConnection override
    ''' connections and stops PerformPendingClick from clicking auxiliaryButton.
    ''' </summary>
    Private _useConfiguredConnection As Boolean
    ''' <summary>
    ''' Lets PerformPendingClick act only the first time it runs.
    ''' </summary>
    Private _autoLoadDone As Boolean
    ''' <summary>
    ''' Path of the last successful save; a plain Save command writes here without asking.
    ''' </summary>
    Private _dashboardFilePath As String

    Private Sub LoadDashboardOnShown(sender As Object, e As EventArgs)

        ' Skips the handler while another handler has bEnableEvents cleared.
        If Not bEnableEvents Then Exit Sub

        Try

            bEnableEvents = False
            Cursor = Cursors.WaitCursor

            FormNameBarStaticItem.Caption = Name

            ' Later handlers call Add and Exists on this list, so it must exist before anything
            ' else runs.
            If AllQuestions Is Nothing Then
                AllQuestions = New List(Of CLS_ReportQuestionInfo)
            End If

            If FromDashboard Then

                actionButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

                If Not String.IsNullOrEmpty(DashboardXMLContent) Then

                    _useConfiguredConnection = True
                    Dim doc As XDocument = XDocument.Parse(DashboardXMLContent)
                    ' With no questions, the XML is loaded exactly as supplied.
                    If AllQuestions IsNot Nothing And AllQuestions.Count > 0 Then

                        Dim isBatchAllQuestionsMode As Boolean = True
                        Dim allAnswers As Hashtable = CLS_Report.LoadReportAnswers(ParentForm, AllQuestions, New ArrayList, isBatchAllQuestionsMode)
                        ' A Nothing result closes the form; Finally still runs and restores the
                        ' cursor and the flag.
                        If allAnswers Is Nothing Then
                            Close()
                            Exit Sub
                        End If

                        ' If the root or DataSources element is missing, this throws, and the
                        ' Catch shows a message and closes the form.
                        Dim element As XElement = doc.Element("DevExpress.DashboardCommon.Dashboard").Element("DataSources")
                        For Each item As XElement In element.Elements("DashboardSqlDataSource")
                            For Each query As XElement In item.Elements("Query")
                                For Each parameter As XElement In query.Elements("Parameter")
                                    ' Upper-casing the name makes the lookup ignore the case used
                                    ' in the XML.
                                    Dim strKey As String = parameter.Attribute("ParameterName").Value.ToUpper

                                    ' One unanswered parameter aborts the whole load through the
                                    ' Catch below.
                                    If Not allAnswers.ContainsKey(strKey) Then
                                        Throw New Exception($"An error has occurred loading the dataSource {strKey}")
                                    End If

                                    Dim strValue As String = allAnswers(strKey).ToString

                                    ' Double values are stored as Base64 of their raw bytes; on a
                                    ' little-endian machine 1.0 gives bytes 00 00 00 00 00 00 F0
                                    ' 3F, written as "AAAAAAAA8D8=".
                                    If parameter.Attribute("ValueType").Value = "System.Double" Then
                                        strValue = Convert.ToBase64String(BitConverter.GetBytes(Convert.ToDouble(strValue)))
                                    End If

                                    ' DateTime values are stored as ticks since Date.MinValue; one
                                    ' day after MinValue gives "864000000000".
                                    If parameter.Attribute("ValueType").Value = "System.DateTime" Then
                                        strValue = (Convert.ToDateTime(strValue) - Date.MinValue).Ticks.ToString
                                    End If

                                    parameter.Value = strValue

                                Next
                            Next
                        Next

                        ' Saves the edited document, then rewinds the stream, because Save leaves
                        ' the position at the end and the designer reads from the current
                        ' position.
                        Using ms As New MemoryStream
                            doc.Save(ms)
                            ms.Seek(0, SeekOrigin.Begin)
                            Designer.LoadDashboard(ms)
                        End Using

                    Else

                        Using ms As New MemoryStream
                            doc.Save(ms)
                            ms.Seek(0, SeekOrigin.Begin)
                            Designer.LoadDashboard(ms)
                        End Using

                    End If

                End If

            Else
                actionButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

        Catch ex As Exception
            MessageBox.Show($"An error has occurred loading the dashboard designer {ex.Message}")
            Close()
        Finally
            Cursor = Cursors.Default
            bEnableEvents = True
        End Try

    End Sub


    Private Sub SaveDashboardAsClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        Try

            bEnableEvents = False
            Cursor = Cursors.WaitCursor

            Dim dlgFileName As New SaveFileDialog With {
                .Filter = "Dashboad (*.xml)|*.xml"
            }

            If dlgFileName.ShowDialog = DialogResult.OK Then
                SaveDashboardFile(dlgFileName.FileName)
            End If
            ' Closes after the dialog whether the user confirmed or cancelled, but not when saving
            ' throws.
            Close()

        Catch ex As Exception
            MessageBox.Show($"An error occurred saving the dashboard as {ex.Message}")
        Finally
            Cursor = Cursors.Default
            bEnableEvents = True
        End Try

    End Sub

    Private Sub OnConfigureDataConnection(sender As Object, e As DevExpress.DashboardCommon.DashboardConfigureDataConnectionEventArgs)

        If _useConfiguredConnection Then

            ' Only MS SQL parameters are expected here; their values are replaced with the
            ' application's configured server, database and credentials.
            Dim connection As DevExpress.DataAccess.ConnectionParameters.MsSqlConnectionParameters = TryCast(e.ConnectionParameters, DevExpress.DataAccess.ConnectionParameters.MsSqlConnectionParameters)
            With connection
                connection.ServerName = CONFIG.Server
                connection.DatabaseName = CONFIG.DbSystem
                connection.UserName = CONFIG.Username
                connection.Password = CONFIG.Password

                connection.AuthorizationType = DevExpress.DataAccess.ConnectionParameters.MsSqlAuthorizationType.SqlServer
                ' An empty user name switches to Windows authentication.
                If String.IsNullOrEmpty(CONFIG.Username) Then
                    connection.AuthorizationType = DevExpress.DataAccess.ConnectionParameters.MsSqlAuthorizationType.Windows
                End If
            End With

            Dim selectedBI As New CLS_ReportInfo
            Dim bal As New CLS_ReportBAL
            ' Looks the report up by the data source's name and merges its variables into
            ' AllQuestions, skipping any FilterName that is already present.
            selectedBI = bal.GetReport(e.DataSourceName)

            If selectedBI IsNot Nothing Then
                For Each cuestion In bal.GetReportVariables(selectedBI.Id)
                    If Not AllQuestions.Exists(Function(x) x.FilterName = cuestion.FilterName) Then
                        AllQuestions.Add(cuestion)
                    End If
                Next
            End If

        End If

    End Sub

    Private Sub AddReportDataSource(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        If Not bEnableEvents Then Exit Sub

        bEnableEvents = False
        Cursor = Cursors.WaitCursor

        Try

            Dim txtBuscar As New DevExpress.XtraEditors.ButtonEdit
            ' The report id is read from the editor's Tag once ReportHelp returns.
            CLS_BasicHelps.ReportHelp(txtBuscar)

            Dim selectedBI As New CLS_ReportInfo
            Dim bal As New CLS_ReportBAL
            selectedBI = bal.GetReport(CInt(txtBuscar.Tag))

            If selectedBI IsNot Nothing Then

                Dim connection As New DevExpress.DataAccess.ConnectionParameters.MsSqlConnectionParameters
                With connection
                    connection.ServerName = CONFIG.Server
                    connection.DatabaseName = CONFIG.DbSystem
                    connection.UserName = CONFIG.Username
                    connection.Password = CONFIG.Password

                    connection.AuthorizationType = DevExpress.DataAccess.ConnectionParameters.MsSqlAuthorizationType.SqlServer
                    If String.IsNullOrEmpty(CONFIG.Username) Then
                        connection.AuthorizationType = DevExpress.DataAccess.ConnectionParameters.MsSqlAuthorizationType.Windows
                    End If
                End With

                Dim dataSource As New DevExpress.DashboardCommon.DashboardSqlDataSource(selectedBI.Name, connection)

                Dim query As New DevExpress.DataAccess.Sql.StoredProcQuery
                With query
                    .Name = selectedBI.StoredProcedure
                    .StoredProcName = selectedBI.StoredProcedure
                    ' For names containing a dot, the first eight characters are dropped and the
                    ' rest is upper-cased and wrapped in double quotes.
                    If selectedBI.StoredProcedure.Contains(".") Then
                        .StoredProcName = $"""{selectedBI.StoredProcedure.Substring(8).ToUpper}"""
                    End If
                End With

                Dim questions As List(Of CLS_ReportQuestionInfo) = bal.GetReportVariables(selectedBI.Id)
                Dim isBatchAllQuestionsMode As Boolean = True
                ' Answers are gathered for this report's questions only, with no parent form.
                Dim allParameters As Hashtable = CLS_Report.LoadReportAnswers(Nothing, questions, New ArrayList, isBatchAllQuestionsMode)

                ' Parameters are attached only while isBatchAllQuestionsMode is still True at this
                ' point.
                If isBatchAllQuestionsMode Then
                    For Each item In questions
                        Dim tipoDato As Type = Nothing
                        ' Maps the question's field type to the parameter's .NET type; "DOUBLE"
                        ' becomes Decimal, and any unrecognised type falls back to Int32.
                        Select Case item.FieldType
                            Case "INT", "FIELDTYPE_PLACEHOLDER_1" : tipoDato = Type.GetType("System.Int32")
                            Case "FIELDTYPE_PLACEHOLDER_2" : tipoDato = Type.GetType("System.Double")
                            Case "DATE" : tipoDato = Type.GetType("System.DateTime")
                            Case "DOUBLE" : tipoDato = Type.GetType("System.Decimal")
                            Case Else : tipoDato = Type.GetType("System.Int32")
                        End Select

                        ' A FilterName with no answer yields Nothing, because the Hashtable
                        ' indexer returns Nothing for a missing key.
                        query.Parameters.Add(
                            New DevExpress.DataAccess.Sql.QueryParameter With {
                                .Name = item.FilterName,
                                .Value = allParameters(item.FilterName),
                                .Type = tipoDato
                            }
                        )
                        If Not AllQuestions.Exists(Function(x) x.FilterName = item.FilterName) Then
                            AllQuestions.Add(item)
                        End If
                    Next
                End If

                dataSource.Queries.Add(query)
                ' Fill runs the stored procedure with the parameter values above and needs the
                ' real credentials, so BlackoutCredentials is called only afterwards.
                dataSource.Fill()
                dataSource.Connection.BlackoutCredentials()

                ' The data source joins the open dashboard only after it has filled successfully.
                Designer.Dashboard.DataSources.Add(dataSource)

            End If

        Catch ex As Exception
            MessageBox.Show($"An error has occurred loading the report {ex.Message}")
        Finally
            ' Clears the status text even if this handler set none.
            SetProgramMessage(String.Empty)
            bEnableEvents = True
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub PerformPendingClick(sender As Object, e As EventArgs)

        If Not _autoLoadDone Then
            SetProgramMessage("Loading dashboard designer..")
            Try
                ' The flag is set before the click, so a failing click is not retried on a later
                ' call.
                _autoLoadDone = True
                ' A dashboard loaded from supplied XML skips the automatic auxiliaryButton click.
                If Not _useConfiguredConnection Then
                    auxiliaryButton.PerformClick()
                End If

            Catch ex As Exception
                MessageBox.Show($"An error has occurred loading the dashbard designer {ex.Message}")
            Finally
                SetProgramMessage(String.Empty)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Replaces the designer's own open command with a file dialog.
    ''' </summary>
    Private Sub OpenDashboardFile(sender As Object, e As DevExpress.DashboardWin.DashboardOpeningEventArgs)
        If Not bEnableEvents Then Exit Sub
        Try
            bEnableEvents = False
            Cursor = Cursors.WaitCursor

            Dim dlgFileName As New OpenFileDialog With {
                .Filter = "Dashboad (*.xml)|*.xml"
            }

            If dlgFileName.ShowDialog = DialogResult.OK Then

                ' Only a non-blank file name is loaded.
                If Not String.IsNullOrWhiteSpace(dlgFileName.FileName) Then
                    LoadDashboardFromXml(dlgFileName.FileName)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show($"An error has occurred loading the dashboard from the database {ex.Message}")
        Finally
            ' Setting Handled in Finally stops the designer's built-in open on every path,
            ' including cancel and error.
            e.Handled = True
            Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    Private Sub OnDashboardSaving(sender As Object, e As DevExpress.DashboardWin.DashboardSavingEventArgs)
        If Not bEnableEvents Then Exit Sub

        Try
            bEnableEvents = False
            Cursor = Cursors.WaitCursor

            ' A plain Save with a known path writes straight to that file; Exit Sub still runs
            ' Finally, so Handled and the flag are restored.
            If e.Command = DevExpress.DashboardWin.DashboardSaveCommand.Save Then
                If Not String.IsNullOrWhiteSpace(_dashboardFilePath) Then
                    SaveDashboardFile(_dashboardFilePath)
                    Exit Sub
                End If
            End If

            ' Save As, or a first Save with no stored path, asks the user for a file.
            Dim dlgFileName As New SaveFileDialog With {
                .Filter = "Dashboad (*.xml)|*.xml"
            }

            If dlgFileName.ShowDialog = DialogResult.OK Then
                SaveDashboardFile(dlgFileName.FileName)
            End If

        Catch ex As Exception
            MessageBox.Show($"An error occurred loading the dashboard from the database {ex.Message}")
        Finally
            e.Handled = True
            Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    Private Sub LoadDashboardFromXml(filePath As String)

        Try
            If String.IsNullOrEmpty(filePath) Then Exit Sub

            Dim content As String = CLS_FileAccess.ReadTextFile(filePath)
            ' Base64 content is treated as encrypted and decrypted first; plain XML is loaded as
            ' read.
            If Funciones.IsBase64String(content) Then
                content = CLS_Encryption.AES256_Decrypt(content)
            End If

            ' The text is turned back into UTF-8 bytes because LoadFromXml reads from a stream.
            Using ms As New MemoryStream(System.Text.Encoding.UTF8.GetBytes(content))
                Designer.Dashboard.LoadFromXml(ms)
            End Using

        Catch ex As Exception
            ' Wraps the failure message; the calling handler's Catch shows it.
            Throw New Exception($"An error has occurred reading the dashboard file {ex.Message}")
        End Try

    End Sub

    Private Sub SaveDashboardFile(filePath As String)

        Try

            If String.IsNullOrWhiteSpace(filePath) Then Throw New ArgumentException("Invalid file name")

            Dim fileInfo As FileInfo = New FileInfo(filePath)
            ' Creates the target folder if it is missing, so saving to a new folder works.
            If Not fileInfo.Directory.Exists Then
                fileInfo.Directory.Create()
            End If

            Using ms As New MemoryStream
                Designer.Dashboard.SaveToXml(ms)
                ' Rewinds the stream after SaveToXml so the reader sees the whole XML.
                ms.Seek(0, SeekOrigin.Begin)

                Using str As New StreamReader(ms)
                    ' The file always holds encrypted text, which is why LoadDashboardFromXml
                    ' checks for Base64.
                    Dim encryptContent As String = CLS_Encryption.AES256_Encrypt(str.ReadToEnd)
                    File.WriteAllText(filePath, encryptContent)
                    str.Close()
                End Using

            End Using

            ' Reads the file back and decrypts it, so DashboardXMLContent matches exactly what was
            ' written.
            Dim encryptedXML As String = CLS_FileAccess.ReadTextFile(filePath)
            DashboardXMLContent = CLS_Encryption.AES256_Decrypt(encryptedXML)
            ' Takes the part after the last backslash: "C:\x\dash.xml" gives index 4 and
            ' Substring(5, 8), which is "dash.xml"; a path without a backslash is kept whole.
            DashboardXMLName = filePath.Substring(filePath.LastIndexOf("\") + 1, filePath.Length - filePath.LastIndexOf("\") - 1)
            ' Remembered only after the write and read-back both succeed.
            _dashboardFilePath = filePath

        Catch ex As Exception
            Throw New Exception($"An error occurred saving the dashboard {ex.Message}")
        End Try

    End Sub

End Class
End Namespace
