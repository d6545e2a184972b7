' Wraps a CLS_FILE01 instance for reading and saving menu option records. Save chooses between
' insert and update by whether the Id is 0. GetMenuOption filters FindBy on MenuId alone and
' returns the first match.
Imports System.Collections.Generic
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.BusinessLayer
    Public Class CLS_MENU_FILE

        Private hr As CLS_FILE01
        Private _ConnectionString As String

        Public Sub New()
            hr = New CLS_FILE01
        End Sub
        Public Sub New(ConnectionString As String)
            hr = New CLS_FILE01(ConnectionString)
        End Sub

        ''' <summary>
        ''' The setter keeps its own copy of the value and forwards it to the CLS_FILE01 instance
        ''' when one exists.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return Me._ConnectionString
            End Get
            Set(value As String)
                Me._ConnectionString = value
                If Me.hr IsNot Nothing Then
                    Me.hr.ConnectionString = value
                End If
            End Set
        End Property


        Public Function GetEntityObject(Id As Integer, IncludeFile As Boolean) As CLS_MenuOptionInfo
            Return hr.GetEntityObject(Id, IncludeFile)
        End Function

        ''' <summary>
        ''' Id 0 means a new record and runs Insert; any other Id, negatives included, goes to
        ''' Update. The data layer's return value is passed back.
        ''' </summary>
        Public Function Save(ItemConfig As CLS_MenuOptionInfo) As Integer
            If ItemConfig.Id = 0 Then
                Return Me.hr.Insert(ItemConfig)
            Else
                Return Me.hr.Update(ItemConfig)
            End If
        End Function

        Public Function FindBy(ItemConfig As CLS_MenuOptionInfo, IncludeFile As Boolean) As List(Of CLS_MenuOptionInfo)
            Return hr.FindBy(ItemConfig, IncludeFile)
        End Function

        ''' <summary>
        ''' Searches without file data and returns the first option found for the menu. When none is
        ''' found, the exception thrown inside the Try is caught by the same handler, so the caller
        ''' sees the "No existe" message nested in the Spanish query-error text, which is also
        ''' written to the console.
        ''' </summary>
        Public Function GetMenuOption(MenuId As Integer) As CLS_MenuOptionInfo
            Try
                Dim info As New CLS_MenuOptionInfo
                info.MenuId = MenuId
                Dim configs = FindBy(info, False)
                If configs IsNot Nothing Then
                    If configs.Count > 0 Then
                        Return configs(0)
                    End If
                End If
                Throw New Exception("No existe una configuracion de opcion de menu")
            Catch ex As Exception
                Dim msg As String = String.Format("Error al consultar la configuración de una opción de menú {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        Public Function GetOptionTable() As DataTable
            Return hr.GetOptionTable()
        End Function

        Public Function GetOptionTable(IncludeFileData As Boolean) As DataTable
            Return hr.GetOptionTable(IncludeFileData)
        End Function

    End Class
End Namespace
