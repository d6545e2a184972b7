Option Strict Off
Option Explicit On

' Completion delegates and event-argument classes of this generated proxy that the given
' parts lack (standard wsdl.exe shape: Result reads the reply's first value).

Namespace LicenseService2012

    ''' <summary>
    ''' The HelloWorld handler type; the argument class declared just below gives a String result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Private, and reached only through Result, so handlers cannot see or replace the raw
        ''' reply values.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build one; handlers only read it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base keeps the exception, the cancelled flag and userState. userState is the
            ' object passed when the call was started, which lets a handler tell apart several
            ' HelloWorld calls in flight.
            MyBase.New(exception, cancelled, userState)
            ' The array is indexed only when Result is read, so a reply lacking a first element
            ' fails there, not here.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws before results is touched: InvalidOperationException if the call was
                ' cancelled, or TargetInvocationException wrapping Error if it failed. A handler
                ' that reads Result without checking e.Error still sees the original failure, not
                ' a cast or index error.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, Nothing stays Nothing and any other value is converted
                ' by Visual Basic rules; an Integer 5 would come back as "5".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetLicenseOwner handler type; its argument class yields a CLS_ClientInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetLicenseOwnerCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseOwnerCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetLicenseOwnerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same construction as every class here: the base takes the status values and the reply
        ''' array is kept for Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Each read repeats the check and the cast, but returns the same object from the array
        ''' every time.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ClientInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' This is a reference conversion. Nothing comes back as Nothing, so an absent
                ' owner reaches the caller without an error, while an object of any other type
                ' throws InvalidCastException.
                Return CType(Me.results(0),CLS_ClientInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The CreateProject handler type; the argument class below yields an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CreateProjectCompletedEventHandler(ByVal sender As Object, ByVal e As CreateProjectCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class CreateProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Converting Nothing gives 0, so an absent value and a real 0 look the same to the caller.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A boxed Integer unboxes directly. Under Option Strict Off the string "12" would
                ' also become 12, while "abc" throws InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The UpdateProjectVersion handler type, with the same sender-and-arguments shape as its
    ''' neighbours.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub UpdateProjectVersionCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateProjectVersionCompletedEventArgs)

    ''' <summary>
    ''' The GetProjects handler type; its argument class yields an array of CLS_ProjectInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectsCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetProjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The array is returned as a whole, so callers must handle both Nothing and an empty array
        ''' before looping.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ProjectInfo()
            Get
                Me.RaiseExceptionIfNecessary
                ' Elements are not converted one by one; if the stored value is an Object array
                ' rather than a CLS_ProjectInfo array, the cast throws InvalidCastException.
                Return CType(Me.results(0),CLS_ProjectInfo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetLicense handler type; its argument class yields a CLS_LicenseInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Each read gives the same licence object, so changes a handler makes to it are seen by
        ''' any later reader of this Result.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_LicenseInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through as Nothing; a value of another class throws
                ' InvalidCastException.
                Return CType(Me.results(0),CLS_LicenseInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The CanCreateNewProject handler type; its argument class yields a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CanCreateNewProjectCompletedEventHandler(ByVal sender As Object, ByVal e As CanCreateNewProjectCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class CanCreateNewProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Because the status check runs first, a failed call never reads as False; it throws
        ''' instead.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, so a reply without a value reads the same as a
                ' refusal.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The VerifyLicenseExpiration handler type, shaped like the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub VerifyLicenseExpirationCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyLicenseExpirationCompletedEventArgs)

    ''' <summary>
    ''' The SaveSecurityInfo handler type; its argument class yields a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SaveSecurityInfoCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSecurityInfoCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class SaveSecurityInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Cancelled calls throw InvalidOperationException here, so check e.Cancelled first when
        ''' cancellation is expected.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing becomes False; under Option Strict Off a string "True" or a non-zero
                ' number becomes True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The RecoverSecurityCode handler type; its argument class yields a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub RecoverSecurityCodeCompletedEventHandler(ByVal sender As Object, ByVal e As RecoverSecurityCodeCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class RecoverSecurityCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same rules as the other Boolean results: a failure throws, and a missing value reads as
        ''' False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetMinetraConnectionInfo handler type; its argument class yields a CLS_ServerInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetMinetraConnectionInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetMinetraConnectionInfoCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetMinetraConnectionInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Callers should allow for Nothing, which passes through this cast unchanged.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ServerInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' A reference cast: any other type throws InvalidCastException.
                Return CType(Me.results(0),CLS_ServerInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetDatabaseUse handler type; its argument class yields an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetDatabaseUseCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatabaseUseCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetDatabaseUseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Nothing reads as 0, just as in the other Integer results.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The DeleteProject handler type; its argument class yields a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub DeleteProjectCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteProjectCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class DeleteProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A delete that fails on the service side throws here, while a delete that completes with
        ''' False returns False; the two outcomes reach the handler differently.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetProject handler type; its argument class yields a single CLS_ProjectInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A single object, not an array. Nothing comes back as Nothing rather than as an empty
        ''' project.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ProjectInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_ProjectInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetProjectByCode handler type, with the same CLS_ProjectInfo result shape as GetProject.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectByCodeCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectByCodeCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetProjectByCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same cast rules as GetProject: Nothing passes through, and another type throws
        ''' InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ProjectInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_ProjectInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The LoadBlacklist handler type; its argument class yields an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub LoadBlacklistCompletedEventHandler(ByVal sender As Object, ByVal e As LoadBlacklistCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class LoadBlacklistCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A missing value reads as 0, the same as a real count of 0.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The LoadBlacklistIndividual handler type; its argument class yields an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub LoadBlacklistIndividualCompletedEventHandler(ByVal sender As Object, ByVal e As LoadBlacklistIndividualCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class LoadBlacklistIndividualCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Converted like the other Integer results: Nothing gives 0, and text that is not a number
        ''' throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The ExistsRFC handler type; its argument class yields an Integer, not a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ExistsRFCCompletedEventHandler(ByVal sender As Object, ByVal e As ExistsRFCCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class ExistsRFCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The Integer comes back as sent, with no mapping to True or False done here.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The ListasRFC handler type; its argument class yields a String array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ListasRFCCompletedEventHandler(ByVal sender As Object, ByVal e As ListasRFCCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class ListasRFCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The array may be Nothing or empty, and the two are distinct values that callers must
        ''' each handle.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Cast as a whole array; an Object array holding strings is not accepted and
                ' throws InvalidCastException.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The CreateDemoLicense handler type; its argument class yields a CLS_LicenseInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CreateDemoLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As CreateDemoLicenseCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class CreateDemoLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same licence type as GetLicense, so one handler body can process either result once it
        ''' is read.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_LicenseInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_LicenseInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetSatelliteSerialKey handler type; its argument class yields a single
    ''' CLS_SatelliteSerialKeyInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetSatelliteSerialKeyCompletedEventHandler(ByVal sender As Object, ByVal e As GetSatelliteSerialKeyCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetSatelliteSerialKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Nothing passes through unchanged; callers must check it before reading members.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_SatelliteSerialKeyInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_SatelliteSerialKeyInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The RegisterSatellite handler type; its argument class yields a Long.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub RegisterSatelliteCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterSatelliteCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class RegisterSatelliteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Long, not Integer, unlike the project-creating results above.
        ''' </summary>
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives 0, and a boxed Integer widens to Long through Visual Basic
                ' conversion, so 42 stored as Integer reads as 42L.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The UnregisterSatellite handler type, shaped like the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub UnregisterSatelliteCompletedEventHandler(ByVal sender As Object, ByVal e As UnregisterSatelliteCompletedEventArgs)

    ''' <summary>
    ''' The SatelliteSerialIsValidForRegister handler type; its argument class yields a String, not
    ''' a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SatelliteSerialIsValidForRegisterCompletedEventHandler(ByVal sender As Object, ByVal e As SatelliteSerialIsValidForRegisterCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class SatelliteSerialIsValidForRegisterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The String is returned as received; any meaning of empty or Nothing is left to the
        ''' caller.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The RegisterSatelliteSerialKey handler type; its argument class yields a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub RegisterSatelliteSerialKeyCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterSatelliteSerialKeyCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class RegisterSatelliteSerialKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A failed call throws, and a missing value reads as False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetProjectSerialKey handler type; its argument class yields an array of
    ''' CLS_SatelliteSerialKeyInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectSerialKeyCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectSerialKeyCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetProjectSerialKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The plural array type, where GetSatelliteSerialKey gives a single object; Nothing and
        ''' empty both need handling.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_SatelliteSerialKeyInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_SatelliteSerialKeyInfo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetTrainingSatellites handler type; its argument class yields an array of
    ''' CLS_SatelliteInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetTrainingSatellitesCompletedEventHandler(ByVal sender As Object, ByVal e As GetTrainingSatellitesCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetTrainingSatellitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The whole array is cast at once; its elements are neither copied nor checked.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_SatelliteInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_SatelliteInfo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The CreateTrainingProject handler type; its argument class yields an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CreateTrainingProjectCompletedEventHandler(ByVal sender As Object, ByVal e As CreateTrainingProjectCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class CreateTrainingProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Nothing converts to 0, so a missing value reads the same as a zero result.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetObtenerVersion handler type; its argument class yields a DataTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetObtenerVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetObtenerVersionCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetObtenerVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The same DataTable object comes back on each read, so rows a handler edits or removes
        ''' are gone for every later reader.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' A reference cast; Nothing passes through, so check it before reading Rows.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetVersionByLicenseAndProject handler type; its argument class yields a DataTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetVersionByLicenseAndProjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionByLicenseAndProjectCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetVersionByLicenseAndProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Shares the DataTable rules of GetObtenerVersion: one shared instance, and Nothing
        ''' allowed.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetObtenerUrlDescarga handler type; its argument class yields a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetObtenerUrlDescargaCompletedEventHandler(ByVal sender As Object, ByVal e As GetObtenerUrlDescargaCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetObtenerUrlDescargaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returned as received, with Nothing left as Nothing; nothing here checks the text's form.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetFoliosLicense handler type; its argument class yields an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetFoliosLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As GetFoliosLicenseCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetFoliosLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Nothing reads as 0, the same as a real count of 0.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The SetFoliosLicense handler type, shaped like the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SetFoliosLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As SetFoliosLicenseCompletedEventArgs)

    ''' <summary>
    ''' The GetFoliosDescargados handler type; its argument class yields a DataTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetFoliosDescargadosCompletedEventHandler(ByVal sender As Object, ByVal e As GetFoliosDescargadosCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetFoliosDescargadosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' One shared table instance; callers that need to change it should work on their own copy.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The SaveInfoCambioCFDI33 handler type; its argument class yields an Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SaveInfoCambioCFDI33CompletedEventHandler(ByVal sender As Object, ByVal e As SaveInfoCambioCFDI33CompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class SaveInfoCambioCFDI33CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Converted like the other Integer results: Nothing gives 0, and non-numeric text throws
        ''' InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The GetTellMeProjects handler type; its argument class yields an array of
    ''' CLS_ProjectTellMeInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetTellMeProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As GetTellMeProjectsCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class GetTellMeProjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Callers must handle both Nothing and an empty array.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ProjectTellMeInfo()
            Get
                Me.RaiseExceptionIfNecessary
                ' The array is cast as a whole, so an array of another element type throws
                ' InvalidCastException.
                Return CType(Me.results(0),CLS_ProjectTellMeInfo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The RegisterTellMe handler type; its argument class yields a Long.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub RegisterTellMeCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterTellMeCompletedEventArgs)

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Partial Public Class RegisterTellMeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Like RegisterSatellite, the result is Long, and a failure surfaces as an exception
        ''' before any value is read.
        ''' </summary>
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing gives 0L, and a boxed Integer widens to Long.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class

End Namespace
