' Describes one configurable action button as a plain entity. Its ComponentModel attributes set
' how each property is labelled, grouped, hidden or locked when shown in a property grid or bound
' to data. The ExeFullPath setter turns relative paths into absolute ones under the application's
' startup folder. Three nested enums name the owning program, the screen section and the kind of
' process. The nested FieldName class holds the storage field name for each property.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace eBOOK.EntityObjects.InternalBooks
    ''' <summary>
    ''' One configurable action button. ProcessType decides which of the fields is used: ExeFullPath
    ''' and ExeParameters, StoredProcedure, MinetraOptionType and OptionTypeId, or the library call.
    ''' </summary>
    Public Class CLS_ButtonInfo
#Region " Properties "

        ''' <summary>
        ''' Until the setter runs, the path is the startup folder itself, not a file in it. This
        ''' initializer bypasses the setter's path resolution.
        ''' </summary>
        Private _ExeFullPath As String = Application.StartupPath

        ''' <summary>
        ''' ReadOnly(True) here and on the other properties only blocks editing in a property grid;
        ''' code can still assign every property.
        ''' </summary>
        <Category("Datos"), Browsable(True), Description("Indica el..."), Bindable(True), DesignOnly(False), [ReadOnly](True)> _
        Public Property Id() As Integer

        <Browsable(True), Category("Datos"), Description("Indica el..."), DesignOnly(False), DisplayName("Nombre Programa"), [Bindable](True), [ReadOnly](True)> _
        Public Property ProgramName() As String = String.Empty

        <Browsable(True), Category("Datos"), Description("Indica el..."), Bindable(True), DesignOnly(False), [ReadOnly](True)> _
        Public Property IdConfiguracion() As Integer

        <Category("Datos"), Description("Indica el..."), DisplayName("Seccion Programa"), Bindable(True), Browsable(True), DesignOnly(False), [ReadOnly](True)> _
        Public Property ProgramSectionName() As String = String.Empty


        ''' <summary>
        ''' Order is an Int16, so stored order values must fit in -32768 to 32767.
        ''' </summary>
        <Description(""), Bindable(False), Browsable(False), [ReadOnly](True), DesignOnly(False), Category("Datos")> _
        Public Property [Order]() As Int16

        <Description(""), Bindable(False), Browsable(False), [ReadOnly](True), DesignOnly(False), Category("Datos")> _
        Public Property ExeFullPath() As String
            Get
                Return _ExeFullPath
            End Get
            Set(value As String)
                Dim fullPath As String
                If System.IO.Path.IsPathRooted(value) Then
                    fullPath = value
                Else
                    fullPath = System.IO.Path.Combine(Application.StartupPath, value)
                End If
                _ExeFullPath = fullPath
            End Set
        End Property

        <Description(""), Bindable(False), Browsable(False), [ReadOnly](True), DesignOnly(False), Category("Datos")> _
        Public Property StoredProcedure() As String = String.Empty

        <Category("Datos"), Description("Indica el..."), DisplayName("Nombre del Botón"), Bindable(True), Browsable(True), [ReadOnly](True), DesignOnly(False)> _
        Public Property Prompt() As String = String.Empty

        <Category("Datos"), Description("Indica el..."), [ReadOnly](True), DisplayName("Uso del Botón"), Bindable(True), Browsable(True), DesignOnly(False)> _
        Public Property Description() As String = String.Empty

        ''' <summary>
        ''' Without an initializer, a new button's ProcessType is None (0) until it is set.
        ''' </summary>
        <Category("Datos"), Description("Indica el..."), DisplayName("Tipo de Proceso"), Bindable(True), Browsable(True), [ReadOnly](True), DesignOnly(False)> _
        Public Property ProcessType() As eType

        <Description(""), [Bindable](False), Browsable(False), [ReadOnly](True), DesignOnly(False), Category("Datos")> _
        Public Property IconPath() As String = String.Empty

        <Description(""), [Bindable](False), Browsable(False), [ReadOnly](True), DesignOnly(False), Category("Datos")> _
        Public Property ExeParameters() As String = String.Empty

        <Description(""), [Bindable](False), Browsable(False), [ReadOnly](True), DesignOnly(False), Category("Datos")> _
        Public Property MinetraOptionType() As CLS_OptionTypeInfo.eMinetraElement

        <Description(""), [Bindable](False), Browsable(False), [ReadOnly](True), DesignOnly(False), Category("Datos")> _
        Public Property OptionTypeId() As String = String.Empty

        Public Property MinetraParameters() As String

        ''' <summary>
        ''' Defaults to False, so a new button does not request a grid refresh unless this is set.
        ''' </summary>
        <Description("Indica si se actualizara el gridview"), DisplayName("Actualizar despues de Ejecutar"), Category("Datos"), Bindable(True), Browsable(True), [ReadOnly](True), DesignOnly(False)> _
        Public Property UpdateAfterExecution() As Boolean

        ''' <summary>
        ''' Users see this as "Visible". It defaults to False, so a new button starts disabled until
        ''' set.
        ''' </summary>
        <Description("Indica si el control estara visible"), Category("Datos"), [Bindable](True), DisplayName("Visible"), Browsable(True), DesignOnly(False), [ReadOnly](True)> _
        Public Property Enabled() As Boolean

        ''' <summary>
        ''' GroupKey and MinetraParameters start as Nothing, unlike the other strings that start
        ''' empty, so callers must handle Nothing.
        ''' </summary>
        <Description("Clave de grupo de procesos"), Category("Datos"), [Bindable](True), DisplayName("Clave de grupo"), Browsable(True), [ReadOnly](True), DesignOnly(False)> _
        Public Property GroupKey() As String

        <Description("Clave del proceso"), Category("Datos"), [Bindable](True), DisplayName("Clave del proceso"), Browsable(True), [ReadOnly](True), DesignOnly(False)> _
        Public Property Code() As String = String.Empty



#End Region
        ''' <summary>
        ''' Values are explicit and skip 7 through 12, so a stored number maps to a name only
        ''' through these assignments. Because of the aliases, three names share the value 3, and
        ''' converting 3 to text may return any of them.
        ''' </summary>
        Public Enum eProgramName
            Facturak = 0
            CRM = 1
            Publecom = 2
            Integrador = 3
            Semaforo = 4
            Guardata = 5
            CicloDeFirmas = 6
            Minetra = 13
            Integrador2 = 14
            ' The integrator's configuration and capture windows name the integrator program by these.
            IntegratorConfiguration = Integrador
            CapturaIntegrador = Integrador
        End Enum
        ''' <summary>
        ''' No values are assigned, so members count up from 0 in declaration order. Inserting or
        ''' reordering members changes the numbers of all members after that point. Captura equals
        ''' IntegradorPrincipal, which is 2.
        ''' </summary>
        Public Enum eSectionProgramName
            ClientManagement
            ClientEdit
            IntegradorPrincipal
            IntegradorDetalle
            ConfiguracionArbolJerarquico
            AgendaCalendario
            SemaforoPrincipal
            Subconjunto
            Reportes
            SubconjuntoGridDetalle
            Dashboard
            ControlCalendario
            ' The integrator capture's main section.
            Captura = IntegradorPrincipal
        End Enum
        Public Enum eType
            None = 0
            Exe = 1
            StoredProcedure = 2
            ElementoDeMinetra = 3
            ProcesoDLL = 4
        End Enum




#Region " Class Fields Names "
        ''' <summary>
        ''' Field names do not always follow the property names: Id is "num_doc", OptionTypeId is
        ''' "IdOptionType", and MinetraOptionType is "OptionType". Several fields also carry an "e"
        ''' prefix.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "num_doc"
            Public Const ProgramName As String = "eProgramName"
            Public Const ProgramSectionName As String = "eProgramSectionName"
            Public Const ProcessType As String = "eProcessType"
            Public Const Order As String = "eOrder"
            Public Const ExeFullPath As String = "ExeFullPath"
            Public Const StoredProcedure As String = "StoredProcedure"
            Public Const Prompt As String = "ePrompt"
            Public Const Description As String = "eDescription"
            Public Const IconPath As String = "eIconPath"
            Public Const ExeParameters As String = "ExeParameters"
            Public Const OptionType As String = "OptionType"
            Public Const IdOptionType As String = "IdOptionType"
            Public Const IdConfiguracion As String = "IdConfiguracion"
            Public Const MinetraParameters As String = "MinetraParameters"
            Public Const UpdateAfterExecution As String = "UpdateAfterExecution"
            Public Const Enabled As String = "Enabled"
            Public Const GroupKey As String = "GroupKey"
            Public Const Code As String = "Code"
        End Class
#End Region

    End Class
End Namespace
