' Delegates and event arguments of the async Completed events of the web service proxies in this folder, as the proxy generator writes them.

Namespace WsDsfWeb

    ''' <summary>
    ''' Handler signature for the end of an async consultarSequencialRps call. sender raised the
    ''' event, and e carries the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarSequencialRpsCompletedEventHandler(ByVal sender As Object, ByVal e As consultarSequencialRpsCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the enviarSincrono completion, typed to its own arguments class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub enviarSincronoCompletedEventHandler(ByVal sender As Object, ByVal e As enviarSincronoCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the testeEnviar completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub testeEnviarCompletedEventHandler(ByVal sender As Object, ByVal e As testeEnviarCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the enviar completion. It is distinct from the enviarSincrono handler
    ''' above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub enviarCompletedEventHandler(ByVal sender As Object, ByVal e As enviarCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the consultarLote completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarLoteCompletedEventHandler(ByVal sender As Object, ByVal e As consultarLoteCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the consultarNota completion. Its arguments class is the first one below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarNotaCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNotaCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the cancelar completion, typed to cancelarCompletedEventArgs below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub cancelarCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the consultarNFSeRps completion, typed to
    ''' consultarNFSeRpsCompletedEventArgs below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarNFSeRpsCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNFSeRpsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarNotaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw output array of the finished call. It is held by reference, not copied, and only
        ''' element 0 is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build it. The base constructor keeps
        ''' exception, cancelled and userState for Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled. For example, a failed request
                ' surfaces here with that error as InnerException, so check Error and Cancelled
                ' first to avoid the throw.
                Me.RaiseExceptionIfNecessary
                ' The reply text sits at index 0. A Nothing entry comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same layout as in consultarNotaCompletedEventArgs: the raw outputs with the reply string
        ''' at index 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the caller's array itself.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' On a failed or cancelled cancelar call this throws instead of returning a
                ' string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarNFSeRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw outputs of the consultarNFSeRps call; index 0 holds the reply text.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Same throw-before-read rule as the other two Result properties.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

    End Class

End Namespace
