Imports LORVAVEX.MINETRA.WinForms.eBOOK.Controls

Namespace eBook.Forms
    ''' <summary>An integrator opened as a menu element: its records (CTRL_Integrator1).</summary>
    Public Class xEBC860020
        Inherits System.Windows.Forms.Form

        Public ReadOnly CTRL_Integrator1 As New CTRL_Integrator

        Public Sub New()
            Name = "xEBC860020"
            Size = New Size(760, 480)
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(CTRL_Integrator1)
        End Sub
    End Class
End Namespace
