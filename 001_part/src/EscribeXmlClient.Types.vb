Option Strict On
Option Explicit On

' The completed-event delegates and argument classes that EscribeXmlClient raises, in the shape
' that wsdl.exe gives a SOAP proxy's Async operations.

Public Delegate Sub JuntaTrozosXMLCompletedEventHandler(ByVal sender As Object, ByVal e As BoolCompletedEventArgs)

Public Delegate Sub EscribeXMLCompletedEventHandler(ByVal sender As Object, ByVal e As EscribeXMLCompletedEventArgs)

Public Delegate Sub EscribeXMLTempCompletedEventHandler(ByVal sender As Object, ByVal e As EscribeXMLTempCompletedEventArgs)

Public Delegate Sub ExisteRPTCompletedEventHandler(ByVal sender As Object, ByVal e As ExisteRPTCompletedEventArgs)

Public Delegate Sub BorraXMLTempCompletedEventHandler(ByVal sender As Object, ByVal e As BorraXMLTempCompletedEventArgs)

Public Delegate Sub GetTempCompletedEventHandler(ByVal sender As Object, ByVal e As StringCompletedEventArgs)

''' <summary>
''' Carries a Boolean outcome; the JuntaTrozosXML handler receives this shared class, not one named
''' after its own operation.
''' </summary>
Public Class BoolCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' The operation's return values as an object array; each class reads only element 0, so the
    ''' array must hold at least one item when Result is read.
    ''' </summary>
    Private results() As Object

    ''' <summary>
    ''' Friend, so only code in this assembly can build the arguments; the error, the cancel flag
    ''' and the caller's state go to the base class, which Result then checks.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As Boolean
        Get
            ' After a failed call this rethrows the error wrapped in a TargetInvocationException,
            ' and after a cancel it throws InvalidOperationException, so handlers should test
            ' Error and Cancelled before reading Result.
            Me.RaiseExceptionIfNecessary()
            ' Option Strict On requires the explicit narrowing from Object; a Nothing element
            ' converts to False here.
            Return CType(Me.results(0), Boolean)
        End Get
    End Property
End Class

''' <summary>
''' Same shape as BoolCompletedEventArgs, so a change to how results are read has to be repeated in
''' each of these classes.
''' </summary>
Public Class EscribeXMLCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary()
            Return CType(Me.results(0), Boolean)
        End Get
    End Property
End Class

Public Class EscribeXMLTempCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary()
            Return CType(Me.results(0), Boolean)
        End Get
    End Property
End Class

Public Class ExisteRPTCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary()
            Return CType(Me.results(0), Boolean)
        End Get
    End Property
End Class

Public Class BorraXMLTempCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary()
            Return CType(Me.results(0), Boolean)
        End Get
    End Property
End Class

''' <summary>
''' The one argument class here whose outcome is a String; the GetTemp handler receives it.
''' </summary>
Public Class StringCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    ''' <summary>
    ''' Reading this property before the call finished successfully throws, as in the Boolean
    ''' classes.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary()
            ' Unlike the Boolean classes, a Nothing element comes back as Nothing rather than a
            ' default value.
            Return CType(Me.results(0), String)
        End Get
    End Property
End Class
