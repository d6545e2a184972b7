' Describes a task list as a plain data object with nine auto-properties and no logic. Each
' property carries System.ComponentModel attributes, so property grids and bound controls show it
' with a Spanish display name, under the Data category and as read-only. The nested FieldName
' class pairs each property with a string constant. Other code can then use the external field
' name instead of the property name. In a new instance the text properties hold String.Empty and
' the booleans hold False.
Imports System.DateTime
Imports System.ComponentModel
Imports DevExpress.XtraEditors

Namespace Estuder.EntityObjects

	Public Class CLS_TaskListInfo
        'Datos del sistema

        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("Id"), Category("Data")>
        <Description("Indica el id de la lista de tareas")>
        <DesignOnly(False)>
        Public Property Id As Integer

        ''' <summary>
        ''' The String.Empty default, shared by the other text properties, means a new instance
        ''' returns "" rather than Nothing until a value is assigned.
        ''' </summary>
        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("Clave"), Category("Data")>
        <Description("Indica la clave de la tarea")>
        <DesignOnly(False)>
        Public Property Code As String = String.Empty

        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("Nombre"), Category("Data")>
        <Description("Indica el nombre de la lista de tareas")>
        <DesignOnly(False)>
        Public Property Name As String = String.Empty

        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("Descripcion"), Category("Data")>
        <Description("Indica la descripción de la lista de tareas")>
        <DesignOnly(False)>
        Public Property Description As String = String.Empty

        ''' <summary>
        ''' ReadOnly(True) only affects designers and grids; code can still assign this through the
        ''' public setter.
        ''' </summary>
        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("Activa"), Category("Data")>
        <Description("Indica si la lista está habilitada o deshabilitada")>
        <DesignOnly(False)>
        Public Property EnabledStatus As Boolean

        ''' <summary>
        ''' With no initializer this starts as DateTime.MinValue, which is how an unset creation
        ''' date looks.
        ''' </summary>
        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("FechaCreacion"), Category("Data")>
        <Description("Indica la fecha de creación de la lista de tareas")>
        <DesignOnly(False)>
        Public Property CreationDate As DateTime

        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("UsuarioCreacion"), Category("Data")>
        <Description("Indica el usuario que creó la lista de tareas")>
        <DesignOnly(False)>
        Public Property CreationUser As String = String.Empty

        ''' <summary>
        ''' Starts at 0 and no range is enforced here, so any step number stored is kept as given.
        ''' </summary>
        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("PasoActual"), Category("Data")>
        <Description("Indica el paso en el cual se encuentra la ejecución de la lista de tareas")>
        <DesignOnly(False)>
        Public Property CurrentStep As Integer

        ''' <summary>
        ''' The explicit False matches the Boolean default, so this starts the same way as
        ''' EnabledStatus.
        ''' </summary>
        <Browsable(True), Bindable(True), [ReadOnly](True)>
        <DisplayName("ModoSilecionso"), Category("Data")>
        <Description("Indica si la lista de tareas debe ejecutarse sin la pantalla de interacción con el usuario.")>
        <DesignOnly(False)>
        Public Property IsSilenceMode As Boolean = False

		''' <summary>
		''' Several keys differ from their property names (Id maps to "TaskList_Id", CreationDate to
		''' "Create_Date"). Renaming a property therefore leaves its key unchanged, and the two must
		''' be kept in step by hand.
		''' </summary>
		Public Class FieldName
            Public Const Id As String = "TaskList_Id"
            ''' <summary>
            ''' Code and Description use their property names as keys, while the other keys add
            ''' underscores or a prefix.
            ''' </summary>
            Public Const Code As String = "Code"
			Public Const Name As String = "TaskList_Name"
			Public Const Description As String = "Description"
			Public Const EnabledStatus As String = "Enabled_Status"
			Public Const CreationDate As String = "Create_Date"
            Public Const CreationUser As String = "Create_User"
            Public Const CurrentStep As String = "Current_Step"
            Public Const IsSilenceMode As String = "Silence_Mode"
        End Class

    End Class
End Namespace
