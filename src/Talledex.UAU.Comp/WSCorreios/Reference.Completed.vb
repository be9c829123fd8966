' Event types of the asynchronous calls of this web reference (the …CompletedEventHandler
' delegates and …CompletedEventArgs classes), as the web reference generator writes them.

Namespace WSCorreios
    
    ''' <summary>
    ''' Handler signature for the completion of buscaServicosAdicionaisAtivos: the sender plus the
    ''' typed arguments declared next. Any method with this shape can be attached. It should read
    ''' the outcome only through e, because every result property on these argument classes throws
    ''' when the call failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaServicosAdicionaisAtivosCompletedEventHandler(ByVal sender As Object, ByVal e As buscaServicosAdicionaisAtivosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaServicosAdicionaisAtivosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw outputs of the finished call, kept by reference exactly as passed in, not copied.
        ''' Here only slot 0 is read, so a non-null array with no elements makes Result throw
        ''' IndexOutOfRangeException once the error check has passed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments. To describe a failed
        ''' call, pass an exception or cancelled = True. In that case results may even be Nothing,
        ''' because Result rethrows before it ever indexes the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState and exposes them as Error,
            ' Cancelled and UserState. A handler can therefore test them, or match the completion
            ' to the token it supplied when starting the call, without touching Result.
            MyBase.New(exception, cancelled, userState)
            ' Assigned after the base constructor and never written again, so every later read of
            ' Result sees this same array.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Array of servicoAdicionalXML taken from slot 0 of the outputs; it is recomputed on every
        ''' read rather than cached.
        ''' </summary>
        Public ReadOnly Property Result() As servicoAdicionalXML()
            Get
                ' RaiseExceptionIfNecessary throws TargetInvocationException wrapping Error when
                ' the call failed, or InvalidOperationException when it was cancelled. A handler
                ' that reads Result without checking Error first therefore gets the failure
                ' rethrown here instead of receiving Nothing.
                Me.RaiseExceptionIfNecessary
                ' CType to an array type converts no elements. A stored servicoAdicionalXML()
                ' comes back as that same array, Nothing stays Nothing, and an array of any other
                ' type raises InvalidCastException.
                Return CType(Me.results(0),servicoAdicionalXML())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for fechaPlp, whose arguments carry a value together with a presence flag
    ''' instead of a single Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub fechaPlpCompletedEventHandler(ByVal sender As Object, ByVal e As fechaPlpCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class fechaPlpCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' For this class the array is expected to hold two slots: index 0 for the value and index
        ''' 1 for its presence flag. With a one-element array, returnSpecified throws
        ''' IndexOutOfRangeException while [return] still works.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same contract as the other argument constructors here. The order inside results must
        ''' match the indexes read below, so swapping the two slots would make [return] try to
        ''' convert a Boolean and the flag try to convert a Long.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Bracketed because Return is a Visual Basic keyword; callers write e.return or
        ''' e.[return].
        ''' </summary>
        Public ReadOnly Property [return]() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' CType(Nothing, Long) yields 0, so a missing value and a real 0 read the same.
                ' Only returnSpecified separates them: with results {0L, False} the service sent
                ' no number, while {0L, True} means it sent 0.
                Return CType(Me.results(0),Long)
            End Get
        End Property
        
        ''' <summary>
        ''' Follows the XmlSerializer naming pattern in which a …Specified Boolean marks whether an
        ''' optional value-type element was present. Check it before trusting [return].
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Also guarded by RaiseExceptionIfNecessary, so even the presence flag cannot be
                ' read on a failed or cancelled call.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for calculaTarifaServico, whose outcome is a single string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub calculaTarifaServicoCompletedEventHandler(ByVal sender As Object, ByVal e As calculaTarifaServicoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class calculaTarifaServicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0. Note that CType from Object to String runs Visual Basic's string
        ''' conversion rather than a plain cast.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 gives Nothing, not an empty string. A boxed number would be
                ' turned into its text (5 becomes "5") instead of failing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for validaPlp, whose outcome is a single Boolean with no presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub validaPlpCompletedEventHandler(ByVal sender As Object, ByVal e As validaPlpCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class validaPlpCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean from slot 0. No returnSpecified exists here, so an absent value cannot be told
        ''' from False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType(Nothing, Boolean) gives False, so a Nothing in slot 0 reads as False. A
                ' boxed string such as "True" would also be converted rather than rejected.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for VerificaSeTodosObjetosCancelados.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub VerificaSeTodosObjetosCanceladosCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaSeTodosObjetosCanceladosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class VerificaSeTodosObjetosCanceladosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The cancelled flag passed here concerns the asynchronous call itself and surfaces as
        ''' e.Cancelled. It is independent of the Boolean answer stored in slot 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean answer from slot 0; readable only when the call neither failed nor was
        ''' cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' As with validaPlp, Nothing in slot 0 yields False, so a missing answer looks
                ' like a negative one.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for cancelarObjeto, whose arguments pair a Boolean value with a presence
    ''' flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub cancelarObjetoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarObjetoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelarObjetoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean from slot 0. For a Boolean both False and "absent" read as False, which is why
        ''' the flag exists.
        ''' </summary>
        Public ReadOnly Property [return]() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' With results {False, False} the service sent nothing; with {False, True} it
                ' explicitly answered False. Callers that branch on this value alone treat both
                ' cases alike.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Presence flag for [return] in slot 1. It is reread and rechecked against Error and
        ''' Cancelled on every access.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for pesquisarParametrosPorDescricao.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub pesquisarParametrosPorDescricaoCompletedEventHandler(ByVal sender As Object, ByVal e As pesquisarParametrosPorDescricaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class pesquisarParametrosPorDescricaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single dimensaoTO from slot 0. This is the same result type that
        ''' pesquisarDimensoesServico returns, so one handler body can process either outcome once
        ''' it has been read.
        ''' </summary>
        Public ReadOnly Property Result() As dimensaoTO
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to a non-primitive type does no conversion: the stored object
                ' is returned as is, and an object of another type raises InvalidCastException.
                Return CType(Me.results(0),dimensaoTO)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for atualizaPagamentoNaEntrega, whose outcome is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub atualizaPagamentoNaEntregaCompletedEventHandler(ByVal sender As Object, ByVal e As atualizaPagamentoNaEntregaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class atualizaPagamentoNaEntregaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0. A Nothing here reaches the handler as Nothing, so string methods on
        ''' it need a null check first.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The same Visual Basic string conversion as calculaTarifaServico applies, so a
                ' non-string slot value is rendered as text instead of raising an error.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for obterClienteAtualizacao, whose outcome is a date with a presence
    ''' flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterClienteAtualizacaoCompletedEventHandler(ByVal sender As Object, ByVal e As obterClienteAtualizacaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class obterClienteAtualizacaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Date from slot 0; valid only when returnSpecified is True.
        ''' </summary>
        Public ReadOnly Property [return]() As Date
            Get
                Me.RaiseExceptionIfNecessary
                ' CType(Nothing, Date) yields Date.MinValue. A missing date therefore reads as
                ' that minimum value rather than throwing, and comparisons against it will treat
                ' the value as earlier than any real date.
                Return CType(Me.results(0),Date)
            End Get
        End Property
        
        ''' <summary>
        ''' Presence flag in slot 1. When it is False, the Date.MinValue from [return] carries no
        ''' information.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for verificaDisponibilidadeServico.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub verificaDisponibilidadeServicoCompletedEventHandler(ByVal sender As Object, ByVal e As verificaDisponibilidadeServicoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class verificaDisponibilidadeServicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0. Any interpretation of its text is left to the handler; this class
        ''' only checks for error or cancellation and converts.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for fechaPlpVariosServicos, whose arguments have the same two-slot layout
    ''' as fechaPlp.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub fechaPlpVariosServicosCompletedEventHandler(ByVal sender As Object, ByVal e As fechaPlpVariosServicosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class fechaPlpVariosServicosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Long from slot 0. It reads 0 when the slot holds Nothing, so pair it with
        ''' returnSpecified.
        ''' </summary>
        Public ReadOnly Property [return]() As Long
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 1 presence flag. Arguments of these two closing calls can be handled by the same
        ''' logic because the slot positions and types match.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for geraDigitoVerificadorEtiquetas.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub geraDigitoVerificadorEtiquetasCompletedEventHandler(ByVal sender As Object, ByVal e As geraDigitoVerificadorEtiquetasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class geraDigitoVerificadorEtiquetasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer array from slot 0. Its length is whatever the call produced; nothing here checks
        ''' it against any input.
        ''' </summary>
        Public ReadOnly Property Result() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast keeps the stored array, so modifying the returned elements changes what
                ' later reads of Result return as well.
                Return CType(Me.results(0),Integer())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for obterEmbalagemLRS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterEmbalagemLRSCompletedEventHandler(ByVal sender As Object, ByVal e As obterEmbalagemLRSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class obterEmbalagemLRSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Array of embalagemLRSMaster from slot 0; Nothing passes through unchanged, so an empty
        ''' answer may be Nothing rather than a zero-length array.
        ''' </summary>
        Public ReadOnly Property Result() As embalagemLRSMaster()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),embalagemLRSMaster())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for validaEtiquetaPLP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub validaEtiquetaPLPCompletedEventHandler(ByVal sender As Object, ByVal e As validaEtiquetaPLPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class validaEtiquetaPLPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean from slot 0 without a presence flag. A slot holding Nothing reads as False, like
        ''' the other Boolean Result properties here.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaServicosValorDeclarado.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaServicosValorDeclaradoCompletedEventHandler(ByVal sender As Object, ByVal e As buscaServicosValorDeclaradoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaServicosValorDeclaradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String array from slot 0. Unlike the scalar String results, an array cast performs no
        ''' text conversion: a String() passes through, and anything else but Nothing raises
        ''' InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for consultaCEP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCEPCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCEPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultaCEPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single enderecoERP from slot 0, cast without conversion.
        ''' </summary>
        Public ReadOnly Property Result() As enderecoERP
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),enderecoERP)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for integrarUsuarioScol, with a Boolean value and a presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub integrarUsuarioScolCompletedEventHandler(ByVal sender As Object, ByVal e As integrarUsuarioScolCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class integrarUsuarioScolCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean from slot 0; meaningful only together with returnSpecified, as in
        ''' cancelarObjeto.
        ''' </summary>
        Public ReadOnly Property [return]() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 1 presence flag. If it reads False, [return] is False by default and was not sent
        ''' by the service.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for pesquisarDimensoesServico.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub pesquisarDimensoesServicoCompletedEventHandler(ByVal sender As Object, ByVal e As pesquisarDimensoesServicoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class pesquisarDimensoesServicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' dimensaoTO from slot 0, the same type as pesquisarParametrosPorDescricao returns.
        ''' </summary>
        Public ReadOnly Property Result() As dimensaoTO
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),dimensaoTO)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for pesquisarEmbalagensPorServico.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub pesquisarEmbalagensPorServicoCompletedEventHandler(ByVal sender As Object, ByVal e As pesquisarEmbalagensPorServicoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class pesquisarEmbalagensPorServicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Array of tipoEmbalagem from slot 0. The array itself is returned, not a copy, so changes
        ''' made through one read are visible in the next.
        ''' </summary>
        Public ReadOnly Property Result() As tipoEmbalagem()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),tipoEmbalagem())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for atualizaRemessaAgrupada.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub atualizaRemessaAgrupadaCompletedEventHandler(ByVal sender As Object, ByVal e As atualizaRemessaAgrupadaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class atualizaRemessaAgrupadaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0, with the same Nothing and conversion behaviour as the other String
        ''' Result properties in this namespace.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for solicitaPLP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub solicitaPLPCompletedEventHandler(ByVal sender As Object, ByVal e As solicitaPLPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class solicitaPLPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0. Each read rechecks Error and Cancelled before converting.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for getStatusCartaoPostagem, which carries a statusCartao value and a
    ''' presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub getStatusCartaoPostagemCompletedEventHandler(ByVal sender As Object, ByVal e As getStatusCartaoPostagemCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getStatusCartaoPostagemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' statusCartao from slot 0. The presence flag in slot 1 decides whether the value was
        ''' actually received.
        ''' </summary>
        Public ReadOnly Property [return]() As statusCartao
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),statusCartao)
            End Get
        End Property
        
        ''' <summary>
        ''' Presence flag in slot 1, which must be stored as a Boolean-convertible value for this
        ''' read to succeed.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for verificaModalTransporte.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub verificaModalTransporteCompletedEventHandler(ByVal sender As Object, ByVal e As verificaModalTransporteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class verificaModalTransporteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0, returned after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaDataAtual, whose arguments have the same Date-plus-flag layout
    ''' as obterClienteAtualizacao.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaDataAtualCompletedEventHandler(ByVal sender As Object, ByVal e As buscaDataAtualCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaDataAtualCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Date from slot 0. A Nothing in the slot becomes Date.MinValue, so check returnSpecified
        ''' before using it as a real date.
        ''' </summary>
        Public ReadOnly Property [return]() As Date
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Date)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 1 presence flag for the date above.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaTarifaVale.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaTarifaValeCompletedEventHandler(ByVal sender As Object, ByVal e As buscaTarifaValeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaTarifaValeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' valePostal from slot 0, cast without conversion.
        ''' </summary>
        Public ReadOnly Property Result() As valePostal
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),valePostal)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for validarPostagemSimultanea, with a Boolean and a presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub validarPostagemSimultaneaCompletedEventHandler(ByVal sender As Object, ByVal e As validarPostagemSimultaneaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class validarPostagemSimultaneaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean from slot 0. For example, {True, True} is a positive answer, while {False,
        ''' False} means no answer element arrived.
        ''' </summary>
        Public ReadOnly Property [return]() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Presence flag in slot 1.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for getStatusPLP, which carries a statusPlp value and a presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub getStatusPLPCompletedEventHandler(ByVal sender As Object, ByVal e As getStatusPLPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getStatusPLPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' statusPlp from slot 0; read it together with returnSpecified.
        ''' </summary>
        Public ReadOnly Property [return]() As statusPlp
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),statusPlp)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 1 presence flag. It is guarded like every other property, so reading it after a
        ''' cancelled call throws InvalidOperationException.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for pesquisarServicosAdicionais.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub pesquisarServicosAdicionaisCompletedEventHandler(ByVal sender As Object, ByVal e As pesquisarServicosAdicionaisCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class pesquisarServicosAdicionaisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Array of servicoAdicionalTO from slot 0. This element type differs from the
        ''' servicoAdicionalXML array that buscaServicosAdicionaisAtivos returns, so the two results
        ''' are not interchangeable.
        ''' </summary>
        Public ReadOnly Property Result() As servicoAdicionalTO()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),servicoAdicionalTO())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaServicosXServicosAdicionais.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaServicosXServicosAdicionaisCompletedEventHandler(ByVal sender As Object, ByVal e As buscaServicosXServicosAdicionaisCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaServicosXServicosAdicionaisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String array from slot 0, passed through by reference; Nothing stays Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for cancelarPedidoScol.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub cancelarPedidoScolCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarPedidoScolCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelarPedidoScolCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' retornoCancelamento from slot 0, cast without conversion; an object of another type
        ''' raises InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As retornoCancelamento
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),retornoCancelamento)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for bloquearObjeto.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub bloquearObjetoCompletedEventHandler(ByVal sender As Object, ByVal e As bloquearObjetoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class bloquearObjetoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaContrato.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaContratoCompletedEventHandler(ByVal sender As Object, ByVal e As buscaContratoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaContratoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' contratoERP from slot 0, available only after a successful, uncancelled call.
        ''' </summary>
        Public ReadOnly Property Result() As contratoERP
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),contratoERP)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for solicitaEtiquetas.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub solicitaEtiquetasCompletedEventHandler(ByVal sender As Object, ByVal e As solicitaEtiquetasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class solicitaEtiquetasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0. Any structure inside the text is not parsed here.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for solicitaXmlPlp.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub solicitaXmlPlpCompletedEventHandler(ByVal sender As Object, ByVal e As solicitaXmlPlpCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class solicitaXmlPlpCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0, handed over as received. Any parsing of its contents happens in the
        ''' handler, not in this class.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for validarPostagemReversa, with a Boolean value and a presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub validarPostagemReversaCompletedEventHandler(ByVal sender As Object, ByVal e As validarPostagemReversaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class validarPostagemReversaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean from slot 0; pair it with returnSpecified, exactly as for
        ''' validarPostagemSimultanea.
        ''' </summary>
        Public ReadOnly Property [return]() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Presence flag in slot 1.
        ''' </summary>
        Public ReadOnly Property returnSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaCliente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaClienteCompletedEventHandler(ByVal sender As Object, ByVal e As buscaClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' clienteERP from slot 0, cast without conversion.
        ''' </summary>
        Public ReadOnly Property Result() As clienteERP
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clienteERP)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaPagamentoEntrega.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaPagamentoEntregaCompletedEventHandler(ByVal sender As Object, ByVal e As buscaPagamentoEntregaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaPagamentoEntregaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for solicitarPostagemScol.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub solicitarPostagemScolCompletedEventHandler(ByVal sender As Object, ByVal e As solicitarPostagemScolCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class solicitarPostagemScolCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0. Nothing passes through as Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaServicos.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaServicosCompletedEventHandler(ByVal sender As Object, ByVal e As buscaServicosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class buscaServicosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Array of servicoERP from slot 0, returned by reference.
        ''' </summary>
        Public ReadOnly Property Result() As servicoERP()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),servicoERP())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for obterMensagemParametrizada.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterMensagemParametrizadaCompletedEventHandler(ByVal sender As Object, ByVal e As obterMensagemParametrizadaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class obterMensagemParametrizadaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' mensagemParametrizadaTO from slot 0. The error check runs on every read, so caching the
        ''' value in the handler avoids repeating it.
        ''' </summary>
        Public ReadOnly Property Result() As mensagemParametrizadaTO
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),mensagemParametrizadaTO)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handler for buscaOpcoes. Like the other delegates here, it receives the sender
    ''' and a typed arguments object whose results should be read only after checking Error and
    ''' Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub buscaOpcoesCompletedEventHandler(ByVal sender As Object, ByVal e As buscaOpcoesCompletedEventArgs)
    
End Namespace
