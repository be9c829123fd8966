' Groups the nested data types of the sale manager: an extension record that can write its new
' date to ContasReceber, a query data holder, and three enums. DadosProrrogacao combines its own
' date, user and flag properties with the Empresa, Obra, Venda, TipoParcela, Parcela and
' ParcelaGeral values of the same instance. It uses them both to build a lookup key and to target
' one ContasReceber row. The update runs inside the current thread's TransactionMgr, so callers
' share that transaction context.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio

Partial Public Class GerVenda
    Implements IDisposable

    ''' <summary>
    ''' Classe que guarda o resultado de pesquisa de prorrogação
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class DadosProrrogacao

        Public Property DataAntiga() As Date
            Get
                Return dtDataAntiga
            End Get
            Set(ByVal value As Date)
                dtDataAntiga = value
            End Set
        End Property

        Public Property DataNova() As Date
            Get
                Return dtDataNova
            End Get
            Set(ByVal value As Date)
                dtDataNova = value
            End Set
        End Property

        Public Property Usuario() As String
            Get
                Return strUsuario
            End Get
            Set(ByVal value As String)
                strUsuario = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as an Integer rather than a Boolean, so any value can be held; nothing here
        ''' limits or reads it.
        ''' </summary>
        Public Property UsarDataUtil() As Integer
            Get
                Return intUsarDataUtil
            End Get
            Set(ByVal value As Integer)
                intUsarDataUtil = value
            End Set
        End Property

        ''' <summary>
        ''' Joins the five identifying values with hyphens and upper-cases the result. For example,
        ''' Venda 12, Parcela 3, Obra "ab1", TipoParcela "p" and ParcelaGeral 5 give "12-3-AB1-P-5".
        ''' The text fields are not escaped, so a hyphen inside Obra or TipoParcela makes the pieces
        ''' ambiguous.
        ''' </summary>
        Public Function MontarChave() As String
            Return UCase(Venda & "-" & Parcela & "-" & Obra & "-" & TipoParcela & "-" & ParcelaGeral)
        End Function

        ''' <summary>
        ''' Sets DataPror_Prc on the ContasReceber rows that match all six key columns taken from
        ''' this instance. It returns a successful ResultadoExecucao only when the update commits;
        ''' any failure rolls back and propagates as an exception.
        ''' </summary>
        Public Function GravarDataContasReceber() As ResultadoExecucao
            Dim strSql As String = ""
            Dim rst As New UAURecordset
            Dim oCtaRec As New ContasReceber
            Dim oTran As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Dim oResultado As New ResultadoExecucao

            ' Starts as failed so that only the full success path flips it to True.
            oResultado.Sucesso = False

            Try

                strSql &= "UPDATE        ContasReceber "
                ' Only the date part of DataNova is written, so any time of day is dropped. The
                ' fifth day of the third month becomes '03/05/' followed by the four-digit year,
                ' in month-first order.
                strSql &= "SET           DataPror_Prc = " & "'" & Format(Me.DataNova.Date(), "MM/dd/yyyy") & "' "
                strSql &= "WHERE         Empresa_Prc = " & Me.Empresa.ToString & " "
                ' Single quotes in text values are doubled so they stay inside the SQL literal.
                ' Numeric keys are appended directly through ToString.
                strSql &= "              AND Obra_Prc = " & "'" & Replace(Me.Obra, "'", "''") & "' "
                strSql &= "              AND NumVend_Prc = " & Me.Venda.ToString & " "
                strSql &= "              AND Tipo_Prc = " & "'" & Replace(Me.TipoParcela, "'", "''") & "' "
                strSql &= "              AND NumParc_Prc = " & Me.Parcela.ToString & " "
                strSql &= "              AND NumParcGer_Prc = " & Me.ParcelaGeral.ToString & " "

                ' The transaction is opened only after the statement text is built, so string
                ' building cannot leave an open transaction behind.
                oTran.BeginTransaction()
                oCtaRec.ExecuteSql(strSql)

                oTran.CommitTransaction()
                oResultado.Sucesso = True
                oResultado.Mensagem = "Data de prorrogação alterada com sucesso!"

                Return oResultado

            Catch ex As Exception
                oResultado.Mensagem = "Não foi possível alterar a data de alteração!"
                ' This assignment replaces the message set just above, so the result carries the
                ' exception text.
                oResultado.Mensagem = ex.Message
                oResultado.Sucesso = False
                ' Rolls back before rethrowing so the failed update does not stay pending on the
                ' thread's transaction manager.
                oTran.RollbackTransaction()
                ' Rethrowing means the caller sees the exception instead of the populated failure
                ' result.
                Throw
            Finally
                ' Only drops the local references; the thread's TransactionMgr itself remains in
                ' use by other code.
                rst = Nothing
                oCtaRec = Nothing
                oTran = Nothing
            End Try

        End Function

    End Class

    Public Class DadosConsulta
        Private _Empresa As Integer
        Private _Obra As String
        Private _NumVenda As Integer
        Private _Cliente As String
        Private _CpfCliente As String
        Private _TipoPessoa As Byte
        Private _NomeCliente As String
        Private _CodigosAntigos As List(Of String)
        Private _ChavesVenda As List(Of String)
        Private _CodigoNovo As String

        ''' <summary>
        ''' Only CodigosAntigos starts as an empty list; ChavesVenda stays Nothing until it is
        ''' assigned, so callers must check it before adding to it.
        ''' </summary>
        Public Sub New()
            CodigosAntigos = New List(Of String)
        End Sub

        Public Property Empresa() As Integer
            Get
                Return _Empresa
            End Get
            Set(ByVal value As Integer)
                _Empresa = value
            End Set
        End Property

        Public Property Obra() As String
            Get
                Return _Obra
            End Get
            Set(ByVal value As String)
                _Obra = value
            End Set
        End Property

        Public Property NumVenda() As Integer
            Get
                Return _NumVenda
            End Get
            Set(ByVal value As Integer)
                _NumVenda = value
            End Set
        End Property

        Public Property Cliente() As String
            Get
                Return _Cliente
            End Get
            Set(ByVal value As String)
                _Cliente = value
            End Set
        End Property

        Public Property CpfCliente() As String
            Get
                Return _CpfCliente
            End Get
            Set(ByVal value As String)
                _CpfCliente = value
            End Set
        End Property

        Public Property TipoPessoa() As Byte
            Get
                Return _TipoPessoa
            End Get
            Set(ByVal value As Byte)
                _TipoPessoa = value
            End Set
        End Property

        Public Property NomeCliente() As String
            Get
                Return _NomeCliente
            End Get
            Set(ByVal value As String)
                _NomeCliente = value
            End Set
        End Property

        Public Property CodigosAntigos() As List(Of String)
            Get
                Return _CodigosAntigos
            End Get
            Set(ByVal value As List(Of String))
                _CodigosAntigos = value
            End Set
        End Property

        ''' <summary>
        ''' The property exposes the list itself, so changes made through the getter are visible to
        ''' every holder of this instance.
        ''' </summary>
        Public Property ChavesVenda() As List(Of String)
            Get
                Return _ChavesVenda
            End Get
            Set(ByVal value As List(Of String))
                _ChavesVenda = value
            End Set
        End Property

        Public Property CodigoNovo() As String
            Get
                Return _CodigoNovo
            End Get
            Set(ByVal value As String)
                _CodigoNovo = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Numbering starts at 1, so a default value of 0 matches no member.
    ''' </summary>
    Public Enum EnumAtualizarAnexo As Integer
        Vendas = 1
        VendasRecebidas = 2
    End Enum

    ''' <summary>
    ''' Values run consecutively from 0 to 23 with no gaps, so 0 (AssistenteVendaDetalhado) is also
    ''' the default value.
    ''' </summary>
    Public Enum EnumMensagemStatusUnidade As Integer
        AssistenteVendaDetalhado = 0
        AssistenteVendaRapida = 1
        AssistenteVenda = 2
        ReservaVenda = 3
        PropostaVenda = 4
        ImportacaoVenda = 5
        IntegracaoCobrancaTerceirizada = 6
        ContasaReceber = 7
        ProUAU = 8
        ResumoDeVenda = 9
        ManutencaoCusta = 10
        RecebimentoAutomaticoParcela = 11
        RecebimentoParcela = 12
        AssistenteDeRecebimento = 13
        ManutencaoDeVenda = 14
        ReceitaVariavel = 15
        ControleDeposito = 16
        ResumoDeVendasIndiceDesejado = 17
        RecebimentoAssociativo = 18
        DistratoDeVenda = 19
        CancelamentoVenda = 20
        AssistenteConfirmacaoProposta = 21
        ManutencaoProposta = 22
        ReconhecimentoJurosObra = 23
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so an unset value of 0 matches neither origin.
    ''' </summary>
    Public Enum EnumOrigemGravaContrato As Integer
        API = 1
        ResumoVendas = 2
    End Enum

End Class
