' Holds one report question and tests whether another question has the same filter name.
Imports System.Drawing.Imaging
Imports DevExpress.XtraCharts
Imports NATIONAL.SOA.DB
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects


Namespace eBOOK.Forms
    Partial Public Class DashboardRibbonForm
        Inherits eBookGeneralRibbonForm

        Friend NotInheritable Class FilterNameMatcher


            ''' <summary>
            ''' Must be assigned before MatchesFilterName runs, or reading its filter name fails.
            ''' </summary>
            Public Question As CLS_ReportQuestionInfo
            Friend Function MatchesFilterName(ByVal SAS As CLS_ReportQuestionInfo) As Boolean

                ' VB string equality treats Nothing and an empty filter name as equal.
                Return SAS.FilterName = Question.FilterName
            End Function

        End Class

    End Class

End Namespace
