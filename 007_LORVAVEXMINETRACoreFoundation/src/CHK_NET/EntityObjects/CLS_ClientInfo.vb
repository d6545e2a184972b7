Option Strict Off 
Option Explicit On

Namespace CHK_NET.EntityObjects

    Public Class CLS_ClientInfo

#Region "Properties"

        Public Property Id As Integer
        Public Property Code As String = String.Empty
        Public Property Name As String = String.Empty
        Public Property Address As String = String.Empty
        Public Property Email As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property Comments As String = String.Empty
        ''' <summary>
        ''' Integer properties start at 0 and CreationDate starts at Date.MinValue until assigned.
        ''' </summary>
        Public Property CreationDate As Date
        Public Property ParentId As Integer
        ''' <summary>
        ''' Defaults to Normal, because Normal is the enum's zero value.
        ''' </summary>
        Public Property ClientType As eClientType
        Public Property PhoneNumber As String = String.Empty

#End Region

#Region "Field Name Class"
        ''' <summary>
        ''' The constant values differ from the property names, so code that keys on field names
        ''' must use these constants rather than the property names.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "ID"
            Public Const Code As String = "CVE_CLIENTE"
            Public Const Name As String = "NOMBRE"
            Public Const Address As String = "DIRECCION"
            Public Const Email As String = "CORREO"
            Public Const Password As String = "PASSWORD"
            Public Const Comments As String = "COMO"
            Public Const CreationDate As String = "FHA_ALTA"
            Public Const ParentId As String = "CVE_PADRE"
            Public Const ClientType As String = "TIPO_CLIENTE"
            Public Const PhoneNumber As String = "TELEFONO"
        End Class

#End Region

#Region "Enums"
        Public Enum eClientType
            Normal = 0
            Reseller = 1
        End Enum
#End Region

    End Class
End Namespace
