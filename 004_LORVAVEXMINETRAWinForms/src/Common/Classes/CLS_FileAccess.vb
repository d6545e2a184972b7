Namespace Common.Classes
    ''' <summary>
    ''' Shared wrappers around the WinForms open and save dialogs. Errors are shown in a message box
    ''' instead of being thrown.
    ''' </summary>
    Public Class CLS_FileAccess
        ''' <summary>
        ''' Opens an OpenFileDialog in the appropriate directory to obtain a file
        ''' </summary>
        ''' <param name="Title">Title of the dialog box</param>
        ''' <param name="Filter">Defines the file filter string</param>
        ''' <param name="Extension">Defines the file extension</param>
        ''' <returns>Returns the selected filename</returns>
        ''' <remarks>Function returns empty string on error</remarks>
        Public Shared Function PerformOpenFileDialog(ByVal Title As String, ByVal Filter As String, ByVal Extension As String) As String
            ' vbNullString is Nothing, so an error returns Nothing while a cancel returns an empty
            ' string. String.IsNullOrEmpty treats both as no file.
            Dim Filename As String = vbNullString
            Try
                'obtain the file to load
                Using dlg As New OpenFileDialog
                    With dlg
                        ' With AddExtension, DefaultExt is added when the typed name has no
                        ' extension.
                        .AddExtension = True
                        .AutoUpgradeEnabled = True
                        .DefaultExt = Extension
                        .Filter = Filter
                        .Title = Title
                    End With
                    With dlg
                        .ShowDialog()
                        Filename = .FileName
                    End With
                End Using

            Catch ex As Exception
                ' Process error
                MessageBox.Show(String.Format("Error ocurred obtaining a file from the OpenFileDialog - {0}.", ex.Message))
            End Try
            'return the filename 
            Return Filename
        End Function
        ''' <summary>
        ''' Opens an OpenFileDialog in the appropriate directory to obtain a file
        ''' </summary>
        ''' <param name="Title">Title of the dialog box</param>
        ''' <param name="Filter">Defines the file filter string</param>
        ''' <param name="Extension">Defines the file extension</param>
        ''' <returns>Returns the selected filename</returns>
        ''' <remarks>Function returns empty string on error</remarks>
        Public Shared Function PerformOpenFileDialog(ByVal Title As String, ByVal Filter As String, ByVal Extension As String, ByVal MultiSelect As Boolean) As String()
            ' Stays Nothing if the dialog throws.
            Dim Filename As String() = Nothing
            Try
                'obtain the file to load
                Using dlg As New OpenFileDialog
                    With dlg
                        .AddExtension = True
                        .AutoUpgradeEnabled = True
                        .DefaultExt = Extension
                        .Filter = Filter
                        .Title = Title
                        .Multiselect = MultiSelect
                    End With
                    With dlg
                        .ShowDialog()
                        ' On cancel this is an empty array. With MultiSelect False it holds at
                        ' most one name.
                        Filename = .FileNames
                    End With
                End Using

            Catch ex As Exception
                ' Process error
                MessageBox.Show(String.Format("Error ocurred obtaining a file from the OpenFileDialog - {0}.", ex.Message))
            End Try
            'return the filename 
            Return Filename
        End Function

        ''' <summary>
        ''' Opens a SaveFileDialog in the appropriate directory to obtain a file
        ''' </summary>
        ''' <param name="Title">Title of the dialog box</param>
        ''' <param name="Filter">Defines the file filter string</param>
        ''' <param name="Extension">Defines the file extension</param>
        ''' <returns>Returns the selected filename</returns>
        ''' <remarks>Function returns empty string on error</remarks>
        Public Shared Function PerformSaveFileDialog(ByVal Title As String, ByVal Filter As String, ByVal Extension As String) As String
            Dim Filename As String = vbNullString
            Try
                'obtain the file to load
                Using dlg As New SaveFileDialog
                    With dlg
                        .AddExtension = True
                        .AutoUpgradeEnabled = True
                        .DefaultExt = Extension
                        .Filter = Filter
                        ' The user is asked before an existing file is replaced.
                        .OverwritePrompt = True
                        .Title = Title
                    End With
                    With dlg
                        .ShowDialog()
                        Filename = .FileName
                    End With
                End Using

            Catch ex As Exception
                ' Process error
                MessageBox.Show(String.Format("Error ocurred obtaining a file from the SaveFileDialog - {0}.", ex.Message))
            End Try
            'return the filename 
            Return Filename
        End Function

        ''' <summary>
        ''' Opens a SaveFileDialog in the appropriate directory to obtain a file
        ''' </summary>
        ''' <param name="Title">Title of the dialog box</param>
        ''' <param name="Filter">Defines the file filter string</param>
        ''' <param name="Extension">Defines the file extension</param>
        ''' <returns>Returns the selected filename</returns>
        ''' <remarks>Function returns empty string on error</remarks>
        Public Shared Function PerformSaveFileDialog(ByVal Title As String, ByVal Filter As String, ByVal Extension As String, ByVal FileName As String) As String
            Dim ResultFileName As String = vbNullString
            Try
                'obtain the file to load
                Using dlg As New SaveFileDialog
                    With dlg
                        .AddExtension = True
                        .AutoUpgradeEnabled = True
                        .DefaultExt = Extension
                        .Filter = Filter
                        .OverwritePrompt = True
                        .Title = Title
                        ' Preselects the suggested name. The value read back below is taken
                        ' only when the dialog is confirmed.
                        .FileName = FileName
                    End With
                    With dlg
                        If .ShowDialog() = DialogResult.OK Then
                            ResultFileName = .FileName
                        Else
                            ResultFileName = String.Empty
                        End If
                    End With
                End Using

            Catch ex As Exception
                ' Process error
                MessageBox.Show(String.Format("Error ocurred obtaining a file from the SaveFileDialog - {0}.", ex.Message))
            End Try
            'return the filename 
            Return ResultFileName
        End Function

    End Class
End Namespace
