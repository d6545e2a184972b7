' Holds the state of one process entry as plain read/write properties: two indexes, the project's
' id and name, progress, step, process type, status, and a normal and an error message. The
' Imports line brings in the types nested in MigrateProjectsXtraUserControl, so StepProcess and
' TypeProcess can be written without qualification. There is no logic and no validation. Every
' setter just stores its value and raises no change notification, so anything showing these values
' must read them again after a change.
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.MigrateProjectsXtraUserControl

Namespace Controls
Public Class ProcessStatus
    Private _Index As Integer
    ''' <summary>
    ''' Kept apart from _Index. Nothing in this class links the two values or checks that they
    ''' agree.
    ''' </summary>
    Private _ProjectIndex As Integer
    Private _ProjectId As Integer
    Private _ProjectName As String
    ''' <summary>
    ''' No range is enforced, so any Decimal is accepted. Until it is set, the value is 0.
    ''' </summary>
    Private _Progress As Decimal
    Private _StepProcess As StepProcess
    ''' <summary>
    ''' This is the same nested type that the TypeProcess property names in short form through the
    ''' Imports.
    ''' </summary>
    Private _TypeProcess As MigrateProjectsXtraUserControl.TypeProcess
    Private _Status As LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusProcess
    Private _Message As String
    ''' <summary>
    ''' Kept separate from _Message. Both stay Nothing until they are set.
    ''' </summary>
    Private _MessageError As String

    Property Index As Integer
        Get
            Return _Index
        End Get
        Set(ByVal value As Integer)
            _Index = value
        End Set
    End Property

    Property ProjectIndex As Integer
        Get
            Return _ProjectIndex
        End Get
        Set(ByVal value As Integer)
            _ProjectIndex = value
        End Set
    End Property

    Property ProjectId As Integer
        Get
            Return _ProjectId
        End Get
        Set(ByVal value As Integer)
            _ProjectId = value
        End Set
    End Property

    Property ProjectName As String
        Get
            Return _ProjectName
        End Get
        Set(ByVal value As String)
            _ProjectName = value
        End Set
    End Property

    Property Progress As Decimal
        Get
            Return _Progress
        End Get
        Set(ByVal value As Decimal)
            _Progress = value
        End Set
    End Property

    Property StepProcess As StepProcess
        Get
            Return _StepProcess
        End Get
        Set(ByVal value As StepProcess)
            _StepProcess = value
        End Set
    End Property

    Public Property TypeProcess As TypeProcess
        Get
            Return _TypeProcess
        End Get
        Set(value As TypeProcess)
            _TypeProcess = value
        End Set
    End Property

    Property Status As LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusProcess
        Get
            Return _Status
        End Get
        Set(ByVal value As LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusProcess)
            _Status = value
        End Set
    End Property

    Property Message As String
        Get
            Return _Message
        End Get
        Set(ByVal value As String)
            _Message = value
        End Set
    End Property

    Property MessageError As String
        Get
            Return _MessageError
        End Get
        Set(ByVal value As String)
            _MessageError = value
        End Set
    End Property


End Class
End Namespace
