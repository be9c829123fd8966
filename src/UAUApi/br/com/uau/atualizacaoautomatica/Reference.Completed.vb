' Types that the web reference generator writes beside Reference.vb:
' the completion delegates and event arguments of the asynchronous calls.

Namespace br.com.uau.atualizacaoautomatica

    ''' <summary>
    ''' Each delegate here receives the sender and the completion args declared just below it.
    ''' Besides Result, those args expose Error, Cancelled and UserState through
    ''' AsyncCompletedEventArgs.
    ''' </summary>
    Public Delegate Sub ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEventArgs)

    Partial Public Class ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw return values of the finished call, and Result reads only element 0. The
        ''' array must hold at least one element when Result is read, or indexing throws
        ''' IndexOutOfRangeException, or NullReferenceException when the array is Nothing.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build these args. Code
        ''' outside it only receives them through the handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState, and
            ' RaiseExceptionIfNecessary reads them. Passing a non-Nothing exception makes every
            ' later read of Result throw.
            MyBase.New(exception, cancelled, userState)
            ' Only the array reference is stored, with no copy. Whatever the creator later writes
            ' into that same array shows up through Result.
            Me.results = results
        End Sub

        ''' <summary>
        ''' The property has no setter, so a handler can read the call's value but cannot replace it
        ''' for other handlers of the same event.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' This throws a TargetInvocationException wrapping Error when the call failed.
                ' When Error is Nothing but the call was cancelled, it throws
                ' InvalidOperationException instead, so no cast below runs on a failed or
                ' cancelled call.
                Me.RaiseExceptionIfNecessary()
                ' CType from Object to String goes through the runtime conversion helpers rather
                ' than a plain cast. A boxed Integer 42 would read as "42", and Nothing stays
                ' Nothing.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The Buffer form of the interval query hands its answer back as a byte array instead of the
    ''' String that the previous args return.
    ''' </summary>
    Public Delegate Sub ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEventArgs)

    Partial Public Class ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The value comes back as raw bytes, and turning them into anything else is left to the
        ''' handler.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to an array type is a reference cast. An element of any other type throws
                ' InvalidCastException, and the caller gets the very array that was stored, not a
                ' copy.
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The DataSet form of the same interval query delivers a DataSet object instead of text or
    ''' bytes.
    ''' </summary>
    Public Delegate Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEventArgs)

    Partial Public Class ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Nothing is a valid outcome here, so handlers must test for it before touching Tables.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                ' For a class type, CType only checks the type. A DataSet or any subclass passes
                ' unchanged, Nothing passes as Nothing, and anything else throws
                ' InvalidCastException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Despite DataSet in the name, the Result of these args is typed Byte(), so handlers get raw
    ''' bytes rather than a DataSet object.
    ''' </summary>
    Public Delegate Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEventArgs)

    Partial Public Class ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The same type as the plain Buffer variant, so one handler method body can serve both
        ''' results if it takes the bytes from e.Result.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This query takes no date interval in its name and still returns a String.
    ''' </summary>
    Public Delegate Sub ConsultarAtualizacoesDadosUauCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarAtualizacoesDadosUauCompletedEventArgs)

    Partial Public Class ConsultarAtualizacoesDadosUauCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Reading Result inside a handler for a failed or cancelled call throws. Testing
                ' e.Error and e.Cancelled first avoids that exception.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These args are the only ones in this namespace whose Result is a single Byte.
    ''' </summary>
    Public Delegate Sub VerificaAtualizacoesDadosUauCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaAtualizacoesDadosUauCompletedEventArgs)

    Partial Public Class VerificaAtualizacoesDadosUauCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A Byte holds only 0 to 255, so the value is narrowed on every read.
        ''' </summary>
        Public ReadOnly Property Result() As Byte
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to Byte uses the runtime conversion. A boxed Integer 7 reads as 7, a
                ' String "200" reads as 200, an Integer 300 throws OverflowException, and Nothing
                ' reads as 0, so an absent value cannot be told apart from 0.
                Return CType(Me.results(0), Byte)
            End Get
        End Property
    End Class

    Public Delegate Sub VerificaAtualizacaoDeVersaoCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaAtualizacaoDeVersaoCompletedEventArgs)

    Partial Public Class VerificaAtualizacaoDeVersaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Result later takes element 0 of this array. When several calls share one handler,
            ' the UserState passed to the base is what tells them apart.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Each read of Result repeats this check and the cast below. Nothing is cached, so
                ' reading Result twice costs two conversions and, on a failed call, throws twice.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The Boolean result of these args reports the outcome of the receive call as a flag rather
    ''' than as data.
    ''' </summary>
    Public Delegate Sub ReceberAtualizacoesDadosUauCompletedEventHandler(ByVal sender As Object, ByVal e As ReceberAtualizacoesDadosUauCompletedEventArgs)

    Partial Public Class ReceberAtualizacoesDadosUauCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A Boolean cannot be Nothing, so a missing element 0 value is indistinguishable from
        ''' False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to Boolean uses the runtime conversion. Nothing gives False, the String
                ' "True" gives True, and a number gives True unless it is zero, so 2 gives True
                ' and 0 gives False.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Delegate Sub ConsultaLicencaEmUsoSuporteNetCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaLicencaEmUsoSuporteNetCompletedEventArgs)

    Partial Public Class ConsultaLicencaEmUsoSuporteNetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assigning the field by the same name as the parameter needs Me, because without it
            ' the parameter would be assigned to itself and the field would stay Nothing.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub AtualizarLogInconsistenciaCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogInconsistenciaCompletedEventArgs)

    Partial Public Class AtualizarLogInconsistenciaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' On a call that completed normally, this line does not throw, and control reaches
                ' the conversion below.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Delegate Sub AtualizarLogInconsistenciaRetornandoEventosCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogInconsistenciaRetornandoEventosCompletedEventArgs)

    Partial Public Class AtualizarLogInconsistenciaRetornandoEventosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This delegate takes the base AsyncCompletedEventArgs directly because the matching operation
    ''' returns no value. There is no Result, only Error, Cancelled and UserState.
    ''' </summary>
    Public Delegate Sub RecebeDadosEventosCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' These args follow the same String pattern, with the company filter applied by the call
    ''' rather than here.
    ''' </summary>
    Public Delegate Sub ConsultarEventosPorEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarEventosPorEmpresaCompletedEventArgs)

    Partial Public Class ConsultarEventosPorEmpresaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' A String result that is Nothing passes through the conversion as Nothing, so
                ' handlers should test it before calling members on it.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub AtualizarLogInconsistenciaBufferCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogInconsistenciaBufferCompletedEventArgs)

    Partial Public Class AtualizarLogInconsistenciaBufferCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' As with the other Boolean results, a boxed String "False" or a zero reads as
                ' False here.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Delegate Sub ConsultarAtualizacaoCriticaPorVersaoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarAtualizacaoCriticaPorVersaoCompletedEventArgs)

    Partial Public Class ConsultarAtualizacaoCriticaPorVersaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Result has the same DataSet reference-cast rules as the earlier DataSet args. Callers
        ''' receive the stored instance, so edits to it are visible to anyone else holding that
        ''' DataSet.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Public Delegate Sub TestarConexaoWsTalledexCompletedEventHandler(ByVal sender As Object, ByVal e As TestarConexaoWsTalledexCompletedEventArgs)

    Partial Public Class TestarConexaoWsTalledexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A read that returns False means the call finished and answered False. A failed
        ''' connection attempt surfaces as an exception from the check below, not as False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Delegate Sub EmpresaCanceladaNoSuporteNetCompletedEventHandler(ByVal sender As Object, ByVal e As EmpresaCanceladaNoSuporteNetCompletedEventArgs)

    Partial Public Class EmpresaCanceladaNoSuporteNetCompletedEventArgs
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

    Public Delegate Sub ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEventArgs)

    Partial Public Class ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This check runs before the cast, so a cancelled call reports
                ' InvalidOperationException even when element 0 holds a DataSet.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Public Delegate Sub BuscarMenusModuloEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarMenusModuloEmpresaCompletedEventArgs)

    Partial Public Class BuscarMenusModuloEmpresaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Public Delegate Sub BuscarMenusModuloCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarMenusModuloCompletedEventArgs)

    Partial Public Class BuscarMenusModuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Public Delegate Sub AtualizarLogUsoUauTempCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogUsoUauTempCompletedEventArgs)

    Partial Public Class AtualizarLogUsoUauTempCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' Boolean results from every log-update variant convert the same way, so one
                ' handler method body can treat the Buffer and non-Buffer forms alike.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Delegate Sub AtualizarLogUsoUauTempBufferCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogUsoUauTempBufferCompletedEventArgs)

    Partial Public Class AtualizarLogUsoUauTempBufferCompletedEventArgs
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

    Public Delegate Sub AtualizarLogSqlTempCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogSqlTempCompletedEventArgs)

    Partial Public Class AtualizarLogSqlTempCompletedEventArgs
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

    Public Delegate Sub AtualizarLogSqlTempBufferCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogSqlTempBufferCompletedEventArgs)

    Partial Public Class AtualizarLogSqlTempBufferCompletedEventArgs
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
    ''' The two following args types, for programs and forms, both return a DataSet and differ only
    ''' in the operation that raised them.
    ''' </summary>
    Public Delegate Sub ConsultarProgramasPorCodigoParaAtualizacaoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarProgramasPorCodigoParaAtualizacaoCompletedEventArgs)

    Partial Public Class ConsultarProgramasPorCodigoParaAtualizacaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Public Delegate Sub ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEventArgs)

    Partial Public Class ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Like RecebeDadosEventos, this operation carries no result. The ComRetorno variant just below
    ''' is the one whose args return a String.
    ''' </summary>
    Public Delegate Sub AtualizarLogUsoApiBufferCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Choosing this event instead of the one above is what gives the handler a String Result to
    ''' read.
    ''' </summary>
    Public Delegate Sub AtualizarLogUsoApiBufferComRetornoCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogUsoApiBufferComRetornoCompletedEventArgs)

    Partial Public Class AtualizarLogUsoApiBufferComRetornoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Nothing but e.Error and e.Cancelled reports the outcome here, so a handler that needs to
    ''' know about success must check them.
    ''' </summary>
    Public Delegate Sub InserirNovidadeVersaoValtevoUsuarioCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub ConsultarNovidadeVersaoValtevoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNovidadeVersaoValtevoCompletedEventArgs)

    Partial Public Class ConsultarNovidadeVersaoValtevoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' These args hold a single DataTable rather than a DataSet that wraps tables.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary()
                ' This is a reference cast to DataTable, so a DataSet stored in element 0 would
                ' throw InvalidCastException rather than yield its first table.
                Return CType(Me.results(0), System.Data.DataTable)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These args mirror the previous ones for the query filtered by TipoVersao, and Result has the
    ''' same DataTable type.
    ''' </summary>
    Public Delegate Sub ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEventArgs)

    Partial Public Class ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary()
                ' The cast and the exception rules match ConsultarNovidadeVersaoValtevo, so a
                ' shared handler body can read e.Result the same way for both.
                Return CType(Me.results(0), System.Data.DataTable)
            End Get
        End Property
    End Class

End Namespace
Namespace br.com.uau.atualizacaoautomatica

    ''' <summary> Canal de versão cujas novidades se consultam. </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink")>
    Public Enum TipoVersao
        ''' <summary>
        ''' No values are given, so Producao is 0 and Beta is 1. A TipoVersao variable that was
        ''' never assigned therefore holds Producao.
        ''' </summary>
        Producao
        ''' <summary>
        ''' XmlSerializer writes enum members by name, so renaming either member changes the text
        ''' sent, and the name must still match what the receiving side expects. Reordering the
        ''' members changes only the numeric values.
        ''' </summary>
        Beta
    End Enum
End Namespace
