Imports LORVAVEX.MINETRA.WinForms.eBOOK.Controls

Namespace eBook.Forms
    ''' <summary>An integrator opened on one client: the client's record among the integrator's.</summary>
    Public Class xEBC850010
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The form keeps no values of its own. Both properties below read and write this control,
        ''' so the ids live only in the control.
        ''' </summary>
        Private ReadOnly Integrator As New CTRL_Integrator

        Public Sub New()
            Name = "xEBC850010"
            Size = New Size(760, 480)
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(Integrator)
        End Sub

        ''' <summary>
        ''' The value passes unchanged to and from the control; ClientId below works the same way.
        ''' </summary>
        Public Property idConfigIntegrador As Integer
            Get
                Return Integrator.idConfigIntegrador
            End Get
            Set(ByVal value As Integer)
                Integrator.idConfigIntegrador = value
            End Set
        End Property

        Public Property ClientId As Integer
            Get
                Return Integrator.ClientId
            End Get
            Set(ByVal value As Integer)
                Integrator.ClientId = value
            End Set
        End Property
    End Class
End Namespace
