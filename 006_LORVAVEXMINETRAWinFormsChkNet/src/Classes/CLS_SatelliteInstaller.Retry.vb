Imports System.IO

Namespace Classes

    Partial Public Class CLS_SatelliteInstaller

        Partial Public Class CLS_Processes

            ''' <summary>Downloads tried so far for this version.</summary>
            Private DownloadAttempts As Integer = 0
            Private Const MaxDownloadAttempts As Integer = 3

            ''' <summary>
            ''' Called when a download failed or the file is not a zip: deletes what came down and
            ''' downloads again, up to MaxDownloadAttempts in all; then reports the download step as
            ''' failed and returns False.
            ''' </summary>
            Private Function RetryDownload() As Boolean
                DownloadAttempts += 1
                If PathsCar IsNot Nothing AndAlso File.Exists(PathsCar.DownloadFullFileName) Then File.Delete(PathsCar.DownloadFullFileName)
                If DownloadAttempts < MaxDownloadAttempts Then
                    blockFinished.Reset()
                    Return DownloadVersion()
                End If
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.DownloadSatellite,
                                                   .Status = CLS_Process.StatusStepType._Error,
                                                   .ProgressAmount = 0,
                                                   .Message = "No se pudo descargar el satélite."}
                SetProgressStatus(status, status.Message)
                Return False
            End Function

        End Class

    End Class

End Namespace
