Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>The strings of 003 (CoreFoundation) kept in My/Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("LORVAVEX.MINETRA.CoreFoundation.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>Looks up a localized string similar to I.</summary>
        Friend ReadOnly Property Button_Icon_Letter() As String
            Get
                Return ResourceManager.GetString("Button_Icon_Letter", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to El Id del libro {0} debe ser mayor que 0..</summary>
        Friend ReadOnly Property Error_Book_Id_should_be_grater_than_0() As String
            Get
                Return ResourceManager.GetString("Error_Book_Id_should_be_grater_than_0", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Error al guardar el campo: {0}.</summary>
        Friend ReadOnly Property CLS_BookTreeStructField_Save() As String
            Get
                Return ResourceManager.GetString("CLS_BookTreeStructField_Save", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Debe indicar la descripción del campo..</summary>
        Friend ReadOnly Property CLS_BookTreeStructField_Validate_FieldDescription_Should_be_provided() As String
            Get
                Return ResourceManager.GetString("CLS_BookTreeStructField_Validate_FieldDescription_Should_be_provided", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Debe indicar la configuración del árbol..</summary>
        Friend ReadOnly Property CLS_BookTreeStructField_Validate_TreeCfgId_Should_be_provided() As String
            Get
                Return ResourceManager.GetString("CLS_BookTreeStructField_Validate_TreeCfgId_Should_be_provided", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Debe indicar el nombre del campo..</summary>
        Friend ReadOnly Property CLS_BookTreeStructField_Validate_Validate_FieldName() As String
            Get
                Return ResourceManager.GetString("CLS_BookTreeStructField_Validate_Validate_FieldName", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Error de validación: {0}.</summary>
        Friend ReadOnly Property CLS_BookTreeStructField_validate__ex_message() As String
            Get
                Return ResourceManager.GetString("CLS_BookTreeStructField_validate__ex_message", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Error al copiar los datos: {0}.</summary>
        Friend ReadOnly Property CLS_Button_Copy__error_copying_data___0__() As String
            Get
                Return ResourceManager.GetString("CLS_Button_Copy__error_copying_data___0__", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Error al guardar el proceso: {0}.</summary>
        Friend ReadOnly Property CLS_Button_Save__Ex_Message() As String
            Get
                Return ResourceManager.GetString("CLS_Button_Save__Ex_Message", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Debe indicar la sección del programa..</summary>
        Friend ReadOnly Property CLS_Button_Validate_Section() As String
            Get
                Return ResourceManager.GetString("CLS_Button_Validate_Section", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to El texto del botón no puede estar vacío..</summary>
        Friend ReadOnly Property CLS_Button_Validate_the_prompt_can_not_be_empty() As String
            Get
                Return ResourceManager.GetString("CLS_Button_Validate_the_prompt_can_not_be_empty", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Debe indicar el archivo de programa..</summary>
        Friend ReadOnly Property CLS_Button_validate_Validate_Archivo_de_Programa() As String
            Get
                Return ResourceManager.GetString("CLS_Button_validate_Validate_Archivo_de_Programa", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Error de validación: {0}.</summary>
        Friend ReadOnly Property CLS_Button_validate__ex_message() As String
            Get
                Return ResourceManager.GetString("CLS_Button_validate__ex_message", resourceCulture)
            End Get
        End Property

        '''<summary>Looks up a localized string similar to Error al guardar: {0}.</summary>
        Friend ReadOnly Property Pblo_Guardar_Error() As String
            Get
                Return ResourceManager.GetString("Pblo_Guardar_Error", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
