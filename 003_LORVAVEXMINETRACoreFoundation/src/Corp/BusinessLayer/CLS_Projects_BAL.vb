Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

Namespace Corp.BusinessLayer
    ''' <summary>
    ''' Reads project records through the data layer and turns each row into a project entity
    ''' through CLS_Project.GetEntityObjectDecrypt.
    ''' </summary>
    Public Class CLS_Projects_BAL
        Public Shared Function GetProjects() As List(Of CLS_ProjectInfo)
            Try
                ' May contact the web service and save configuration the first time, so the data
                ' layer has connection settings before querying.
                If Not CLS_MinetraCorpWebService_BAL.HasConnectionDbMinetra() Then
                    Throw New Exception("No fue posible recuperar la configuración de conexión a la base de datos de Minetra.")
                End If
                Dim dt = DataLayer.CLS_Projects_DAL.GetProjects(Nothing)
                If dt IsNot Nothing Then
                    If dt.Rows.Count > 0 Then
                        Dim bal As New CLS_Project
                        Dim projects As New List(Of CLS_ProjectInfo)
                        For Each row As DataRow In dt.Rows
                            Dim Entity As CLS_ProjectInfo = bal.GetEntityObjectDecrypt(row)
                            projects.Add(Entity)
                        Next
                        Return projects
                    End If
                End If
                ' No rows gives Nothing, not an empty list, so callers must check for Nothing
                ' before iterating.
                Return Nothing
            Catch ex As Exception
                ' Any failure, including the configuration check, is rethrown with this prefix and
                ' the original message.
                Throw New Exception(String.Format("No fue posible recuperar los proyectos.{0}", ex.Message))
            End Try
        End Function
        ''' <summary>
        ''' Returns the first matching row as an entity, or Nothing when there is none; the
        ''' configuration check is the same as in GetProjects.
        ''' </summary>
        Public Shared Function GetProject(ByVal IdProject As Integer) As CLS_ProjectInfo
            Try
                If Not CLS_MinetraCorpWebService_BAL.HasConnectionDbMinetra() Then
                    Throw New Exception("No fue posible recuperar la configuración de conexión a la base de datos de Minetra.")
                End If
                Dim dt = DataLayer.CLS_Projects_DAL.GetProject(IdProject)
                If dt IsNot Nothing Then
                    If dt.Rows.Count > 0 Then
                        Dim bal As New CLS_Project
                        ' Rows beyond the first are ignored.
                        Dim Entity As CLS_ProjectInfo = bal.GetEntityObjectDecrypt(dt.Rows(0))
                        Return Entity
                    End If
                End If
                Return Nothing
            Catch ex As Exception
                Throw New Exception(String.Format("No fue posible obtener la información de configuración de la conexión a la base de datos de Minetra.{0}", ex.Message))
            End Try
        End Function
        ''' <summary>
        ''' Skips the configuration check and queries with the caller's connection string, so it
        ''' works even when no corporate database settings exist.
        ''' </summary>
        Public Shared Function GetProject(ByVal IdProject As Integer, ByVal ConnectionString As String) As CLS_ProjectInfo
            Try
                Dim dt = DataLayer.CLS_Projects_DAL.GetProject(IdProject, ConnectionString)
                If dt IsNot Nothing Then
                    If dt.Rows.Count > 0 Then
                        Dim bal As New CLS_Project
                        Dim Entity As CLS_ProjectInfo = bal.GetEntityObjectDecrypt(dt.Rows(0))
                        Return Entity
                    End If
                End If
                Return Nothing
            Catch ex As Exception
                Throw New Exception(String.Format("No fue posible obtener la información de configuración de la conexión a la base de datos de Minetra.{0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
