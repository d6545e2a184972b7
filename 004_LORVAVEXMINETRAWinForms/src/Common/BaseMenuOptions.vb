Namespace Common
    ''' <summary>
    ''' The base of a module's menu options: the key of the option chosen in the menu, its
    ''' parameters, and the window its screens open in. PerformOption runs the screen for the key.
    ''' </summary>
    Public MustInherit Class BaseMenuOptions

        Protected m_OptionKeys As String = String.Empty

        ''' <summary>The key of the menu option to run.</summary>
        Public Property OptionKeys As String
            Get
                Return m_OptionKeys
            End Get
            Set(ByVal value As String)
                m_OptionKeys = value
            End Set
        End Property

        ''' <summary>The option's parameters as the menu gives them.</summary>
        Public Property ParameterList As New List(Of String)

        ''' <summary>The MDI window the screens open in; without one they open as modal dialogs.</summary>
        Public Property ParentForm As Form

        Public MustOverride Sub PerformOption()

    End Class
End Namespace
