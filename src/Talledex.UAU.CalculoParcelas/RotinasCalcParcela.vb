' Sets up the shared helpers used for installment value calculation and exposes a public entry
' point that forwards to a wider overload. The constructors take the plan indexer and index-value
' managers from the globals object when it supplies them, and otherwise create fresh ones. The
' read-only properties hand those helpers out under a lock.
Imports VB = Microsoft.VisualBasic

Partial Public Class RotinasCalcParcela

#Region "Classes Locais"

    Private oGerPlanoValue As GerPlanoIndexador
    Public ReadOnly Property oGerPlano As GerPlanoIndexador
        Get
            ' The lock is taken on the held object itself and covers only reading the reference,
            ' not later use of the object. SyncLock throws ArgumentNullException when the field is
            ' Nothing.
            SyncLock oGerPlanoValue
                Return oGerPlanoValue
            End SyncLock
        End Get
    End Property

    Private oGerValIdxValue As GerValIdx
    Private ReadOnly Property oGerValIdx As GerValIdx
        Get
            SyncLock oGerValIdxValue
                Return oGerValIdxValue
            End SyncLock
        End Get
    End Property

    Private oGerFeriadosValue As GerFeriados
    Private ReadOnly Property oGerFeriados As GerFeriados
        Get
            SyncLock oGerFeriadosValue
                Return oGerFeriadosValue
            End SyncLock
        End Get
    End Property

    Private UAUMathValue As RotinasMath
    Private ReadOnly Property UAUMath As RotinasMath
        Get
            SyncLock UAUMathValue
                Return UAUMathValue
            End SyncLock
        End Get
    End Property

    Private GlobaisParcelas As clsGlobaisParcelas
#End Region

    Private vetCalculoDetalhadoValue As CalculoParcelasDetalhado
    Public Property vetCalculoDetalhado As CalculoParcelasDetalhado
        Get
            Return vetCalculoDetalhadoValue
        End Get
        Set(value As CalculoParcelasDetalhado)
            vetCalculoDetalhadoValue = value
        End Set
    End Property

    Public Sub New(oGlobaisParcelas As clsGlobaisParcelas)
        ' A new GerPlanoIndexador(False) is used when there is no globals object or it supplies no
        ' indexer. GerValIdx below follows the same fallback.
        If oGlobaisParcelas Is Nothing OrElse oGlobaisParcelas.GetGerPlanoIndexador Is Nothing Then
            Me.oGerPlanoValue = New GerPlanoIndexador(False)
        Else
            Me.oGerPlanoValue = oGlobaisParcelas.GetGerPlanoIndexador
        End If

        If oGlobaisParcelas Is Nothing OrElse oGlobaisParcelas.GetGerValIdx Is Nothing Then
            Me.oGerValIdxValue = New GerValIdx()
        Else
            Me.oGerValIdxValue = oGlobaisParcelas.GetGerValIdx
        End If

        ' Each instance always gets its own holidays manager and math helper. The math helper
        ' receives the same globals object, which may be Nothing.
        Me.oGerFeriadosValue = New GerFeriados()
        Me.UAUMathValue = New RotinasMath(oGlobaisParcelas)
        Me.GlobaisParcelas = oGlobaisParcelas
    End Sub

    Public Sub New(oGlobaisParcelas As clsGlobaisParcelas, gerplanoIndexador As GerPlanoIndexador)
        ' There is no fallback here, so passing Nothing makes the oGerPlano getter throw.
        Me.oGerPlanoValue = gerplanoIndexador
        If oGlobaisParcelas Is Nothing OrElse oGlobaisParcelas.GetGerValIdx Is Nothing Then
            Me.oGerValIdxValue = New GerValIdx()
        Else
            Me.oGerValIdxValue = oGlobaisParcelas.GetGerValIdx
        End If

        Me.oGerFeriadosValue = New GerFeriados()
        Me.UAUMathValue = New RotinasMath(oGlobaisParcelas)
        Me.GlobaisParcelas = oGlobaisParcelas
    End Sub

    Public Function RetornaValorDaParcela(ByVal Parcela As RetornaValorParcelaParametros, ByVal dtmDataRec As Date, ByVal dtmCorrecao As Date, ByVal blnValorPresente As Boolean,
                                          Optional blnCalculoDetalhado As Boolean = False, Optional blnTemIndiceData As Boolean = False) As Global.UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada

        ' Unpacks the parameter object's row and Campo members into the positional arguments,
        ' passing both optional flags through unchanged.
        Return RetornaValorDaParcela(Parcela.Row(), dtmDataRec, dtmCorrecao, Parcela.CampoValor(), blnValorPresente, Parcela.CampoEmpresa(), Parcela.CampoObra(), Parcela.CampoVenda(), Parcela.CampoHistorico(), blnCalculoDetalhado, blnTemIndiceData)

    End Function

    ''' <summary>
    ''' Defaults to 0 until assigned, and is exposed read-only below.
    ''' </summary>
    Private _valorReajustadoSemFormatacao As Double

    Public ReadOnly Property ValorReajustadoSemFormatacao() As Double
        Get

            Return _valorReajustadoSemFormatacao

        End Get
    End Property

End Class
