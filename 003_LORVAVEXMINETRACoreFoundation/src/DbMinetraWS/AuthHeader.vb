Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DbMinetraWS
    ''' <summary>
    ''' SOAP header carrying a username and password, serialized in the same XML namespace as the
    ''' service; deriving from SoapHeader lets web service proxies attach it to a call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=false)>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Backing fields are plain strings; whatever encoding the caller applies is sent
        ''' unchanged.
        ''' </summary>
        Private usernameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Holds any XML attributes on the header element that match no other member, so they
        ''' survive a read and rewrite.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
		Public Property Username As String
			Get
				Return Me.usernameField
			End Get
			Set(value As String)
				Me.usernameField = value
			End Set
		End Property
        
		Public Property Password As String
			Get
				Return Me.passwordField
			End Get
			Set(value As String)
				Me.passwordField = value
			End Set
		End Property
        
		<System.Xml.Serialization.XmlAnyAttributeAttribute()> _
		Public Property AnyAttr As System.Xml.XmlAttribute()
			Get
				Return Me.anyAttrField
			End Get
			Set(value As System.Xml.XmlAttribute())
				Me.anyAttrField = value
			End Set
		End Property
    End Class
End Namespace
