Namespace BackgroundTask
    Partial Public Class CLS_BackgroundResponse
        ''' <summary>
        ''' Steps a worker reports through CLS_BackgroundResponseInfo.StepCustom: Begin and End
        ''' frame the run, Abort ends it with its work done, False ends it on a cancel, and
        ''' MessageCustom carries a message in StrValue.
        ''' </summary>
        Public Enum eStepCustom
            Begin
            [End]
            Abort
            [False]
            MessageCustom
        End Enum
    End Class
End Namespace
