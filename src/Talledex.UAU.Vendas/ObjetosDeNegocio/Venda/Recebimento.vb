' Holds one received payment for a sale instalment: its deposit, cheque or card data, its amount
' broken into components, and an optional card-fee ledger entry. The object is filled from code or
' XML, checked by EstaValido and then turned into SQL text by RetornaInsertRecebimento. Both
' methods follow the same branches, Depositado, Conciliado, Tipo "T" and DataEntradaSaida, so the
' rules enforced in one are what the other relies on when it reads values with .Value or writes
' NULL. RetornaInsertRecebimento also reads the owning Parcela for the receipt number, instalment
' numbers, types and CAP codes, and writes generated numbers back into this object. The computed
' Valor links them: it is the amount in every money column and the figure the card fee is compared
' with.
Imports System.Text
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports Talledex.UAU.Vendas.Validacoes
Imports Talledex.UAU.Vendas.Gerenciadores

Namespace ObjetosDeNegocio.Venda
    ''' <summary>
    ''' One payment received against a sale instalment. EstaValido checks it and fills
    ''' Inconsistencias, and RetornaInsertRecebimento turns it into SQL text. Properties with a
    ''' matching XxxSpecified property follow the XmlSerializer convention: the element is written
    ''' only when XxxSpecified returns True.
    ''' </summary>
    Public Class Recebimento
        Implements IDisposable

        ''' <summary>
        ''' Método Dispose padrão.
        ''' </summary>
        ''' <remarks>
        ''' Não modificar em hipótese alguma.
        ''' </remarks>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Passing True selects the releasing branch of the overload below. There the message
            ' list is emptied and the instance is marked as disposed, so a second call finds the
            ' flag already set and does nothing.
            Dispose(True)
            ' No finalizer is declared in this class. The call tells the runtime to skip
            ' finalization for this instance, which also covers a derived type that adds one.
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only releases the message list. Dispose(False) does nothing, so the disposed flag is set
        ''' only on the Dispose() path.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The flag check makes repeated Dispose calls do nothing after the first one that ran
            ' with disposing True.
            If Not Me.disposed Then
                ' Only the managed path changes anything. A Dispose(False) call returns with the
                ' list untouched and the flag still False.
                If disposing Then
                    ' Codigo do método Dispose do usuário
                    If _inconsistencias IsNot Nothing Then
                        ' Clear empties the same list object that Inconsistencias returns, so a
                        ' caller still holding it sees it empty.
                        _inconsistencias.Clear()
                    End If
                    ' The flag is set after the list is emptied. Inconsistencias still returns the
                    ' same, now empty, list afterwards, and EstaValido does not test this flag, so
                    ' it can still assign a fresh list to a disposed instance.
                    disposed = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Determina se já foi feita a chamada ao método Dispose.
        ''' </summary>
        Private disposed As Boolean = False

        ''' <summary>
        ''' Construtor com a criação do membro de lista de strings representando as inconsistências de validação da classe.
        ''' </summary>
        Public Sub New()
            ' The list exists from construction, and EstaValido only replaces it with another new
            ' list, so Inconsistencias is never Nothing.
            _inconsistencias = New List(Of String)
        End Sub
#Region "Membros Privados"
        ''' <summary>
        ''' Holds the validation messages. EstaValido swaps in a new list at its start instead of
        ''' clearing this one, while Dispose clears it in place, so the two ways of emptying affect
        ''' held references differently.
        ''' </summary>
        Private _inconsistencias As List(Of String)

        ''' <summary>
        ''' RetornaInsertRecebimento fills this with parcela.NumeroDoRecebimento before building any
        ''' statement, and it becomes NumReceb in the RecebePgto, RecebePgtoCartao and RecebePgtoDiv
        ''' rows.
        ''' </summary>
        Private _Numero As Integer
        ''' <summary>
        ''' A Short that goes unchanged into the NumCont column of each payment row. No method in
        ''' this class assigns it; only its setter does.
        ''' </summary>
        Private _Contador As Short
        ''' <summary>
        ''' Compared with "T" by both main methods, checked by TipoRecebimentoValido in EstaValido,
        ''' and passed to MeioDeRecebimentoUtilizado to get the NumMdr_Rpd value.
        ''' </summary>
        Private _Tipo As String
        ''' <summary>
        ''' Reaches SQL only on the deposited branch of the RecebePgto row, where an empty value or
        ''' New DateTime(0) is written as NULL.
        ''' </summary>
        Private _DataDevolucao As Nullable(Of Date)
        ''' <summary>
        ''' Nullable so that a payment not deposited can leave it empty, which EstaValido requires.
        ''' A deposited payment needs a positive code that the bank lookup accepts.
        ''' </summary>
        Private _BancoDeposito As Nullable(Of Short)
        ''' <summary>
        ''' Agency and account must both be filled for a deposited payment and both be empty
        ''' otherwise. The account, not the agency, is passed with the bank to ContaCorrenteExiste
        ''' and to the closed-period checks.
        ''' </summary>
        Private _AgenciaDeposito As String
        Private _ContaDeposito As String
        ''' <summary>
        ''' Overwritten with a freshly generated number every time RetornaInsertRecebimento runs for
        ''' a deposited payment, so a value set beforehand does not survive that path.
        ''' </summary>
        Private _NumeroDeposito As Nullable(Of Integer)
        ''' <summary>
        ''' Serves as the deposit row's date, the DataDep_Rpg value and DataContabil_Rpd. EstaValido
        ''' requires it exactly when Depositado is Sim and refuses it otherwise.
        ''' </summary>
        Private _DataDeposito As Nullable(Of Date)
        ''' <summary>
        ''' Chooses between the deposited and the not-deposited rule sets in EstaValido, and between
        ''' the two sets of deposit values in the RecebePgto row.
        ''' </summary>
        Private _Depositado As Enumeradores.EnumeradoresVenda.SimNao
        ''' <summary>
        ''' May be Sim only when Depositado is Sim. When Sim, RetornaInsertRecebimento adds an
        ''' Extrato row and EstaValido requires DataConciliacao.
        ''' </summary>
        Private _Conciliado As Enumeradores.EnumeradoresVenda.SimNao
        ''' <summary>
        ''' Must be filled exactly when Conciliado is Sim, and may not fall on an earlier day than
        ''' DataDeposito.
        ''' </summary>
        Private _DataConciliacao As Nullable(Of Date)

        ''' <summary>
        ''' The four cheque fields also carry card data. For Tipo "T" they must match the bank,
        ''' agency and account bound to the payment terminal, and the card and ledger rows write
        ''' bank and account from them.
        ''' </summary>
        Private _ChequeNumero As String
        ''' <summary>
        ''' A plain Short, so 0 stands for no bank both in the SQL value and in
        ''' ChequeBancoSpecified.
        ''' </summary>
        Private _ChequeBanco As Short
        Private _ChequeAgencia As String
        Private _ChequeConta As String

        ''' <summary>
        ''' Receipt date. EstaValido requires it and rejects a day earlier than the sale; the ledger
        ''' date, planning month and ledger registration date are each compared against it.
        ''' </summary>
        Private _Data As Nullable(Of Date)
        ''' <summary>
        ''' Goes to DataCad_Rpg, or NULL when empty or New DateTime(0). The deposit and statement
        ''' rows take today's date instead of this value.
        ''' </summary>
        Private _DataCadastro As Nullable(Of Date)
        ''' <summary>
        ''' Written as the registering user in the deposit, statement and payment rows, but
        ''' UsuarioCadastroSpecified keeps it out of XML.
        ''' </summary>
        Private _UsuarioCadastro As String
        ''' <summary>
        ''' UsuarioResponsavel feeds UserResp_Rpg and Descricao feeds DescTit_Rpg. Both pass through
        ''' TextoSql, so Nothing is written as an empty literal.
        ''' </summary>
        Private _UsuarioResponsavel As String
        Private _Descricao As String
        ''' <summary>
        ''' Each ValorPercentual field is one component of the payment. Every component has its own
        ''' RecebePgtoDiv column, written unrounded, and EstaValido checks each one for range and
        ''' for two decimals.
        ''' </summary>
        Private _ValorPercentualDoPrincipal As Decimal

        Private _ValorPercentualDeCorrecao As Decimal
        ''' <summary>
        ''' Correção embutida and, below, juros embutido are stored, validated and written to their
        ''' own columns, but neither takes part in Valor.
        ''' </summary>
        Private _ValorPercentualDeCorrecaoEmbutido As Decimal
        Private _ValorPercentualDaCorrecaoPorAtraso As Decimal

        Private _ValorPercentualDoJuros As Decimal
        Private _ValorPercentualDoJurosEmbutido As Decimal
        Private _ValorPercentualDoJurosAtraso As Decimal

        Private _ValorPercentualDaMultaPorAtraso As Decimal

        Private _ValorPercentualDoAcrescimo As Decimal

        Private _ValorPercentualDoDesconto As Decimal

        ''' <summary>
        ''' Desconto por antecipação is validated like the other discounts and written to
        ''' PercentDescAntec_Rpd, but Valor does not subtract it.
        ''' </summary>
        Private _ValorPercentualDoDescontoPorAntecipacao As Decimal

        Private _ValorPercentualDoDescontoDeCustas As Decimal
        Private _ValorPercentualDoDescontoDeImposto As Decimal
        Private _ValorPercentualDoDescontoCondicional As Decimal

        ''' <summary>
        ''' Taxa de boleto counts as an addition in Valor and must be non-negative.
        ''' </summary>
        Private _ValorPercentualDaTaxaBoleto As Decimal

        ''' <summary>
        ''' EstaValido checks this property: for a deposited payment with
        ''' historicoContabilObrigatorio True it must be filled and at most 500 characters. The SQL
        ''' uses the parameter of the same name passed to RetornaInsertRecebimento.
        ''' </summary>
        Private _HistoricoContabil As String
        ''' <summary>
        ''' Checked against active categories only when filled and only for deposited payments. The
        ''' deposit row takes its category from the CategMovFinanceira parameter.
        ''' </summary>
        Private _CategControleFinancDeposito As String
        ''' <summary>
        ''' The two Price amounts go straight to ValorPrincipalPrice_rpd and ValorJurosPrice_rpd.
        ''' They are not part of Valor and EstaValido makes no check on them.
        ''' </summary>
        Private _ValorPercentualDoPrincipalPrice As Decimal
        Private _ValorPercentualDoJurosPrice As Decimal

        ''' <summary>
        ''' The EntradaSaida group describes the card-fee ledger entry written to EntSaiEmpAplic.
        ''' Most of its checks run only when PreencheuControleFinanceiroTaxaCartao returns True for
        ''' the group.
        ''' </summary>
        Private _EntradaSaida As Nullable(Of Byte)
        ''' <summary>
        ''' Replaced with a generated control number when a card payment has DataEntradaSaida, and
        ''' written as NumEs_Rpc so the card row points to the ledger row.
        ''' </summary>
        Private _NumeroEntradaSaida As Nullable(Of Integer)
        ''' <summary>
        ''' Must be in the Int range, registered for the company, and consistent with ChequeBanco,
        ''' ChequeAgencia and ChequeConta on card payments.
        ''' </summary>
        Private _NumeroTerminal As Nullable(Of Integer)
        ''' <summary>
        ''' Required for card payments, with a 15-character check. An NSU already registered and
        ''' repeated in a proposal is refused when the sale does not come from a proposal.
        ''' </summary>
        Private _NSU As String
        ''' <summary>
        ''' Replaced by a number from the NSUREFCARTAO counter each time the card row is built.
        ''' </summary>
        Private _NumeroReferencia As String
        Private _CodigoAutorizacao As String
        ''' <summary>
        ''' Optional for card payments, but once given it must be in range, non-negative, have two
        ''' decimals and pass the comparison with Valor. It becomes required, and must equal
        ''' ValorEntradaSaida, when the ledger group is filled. An empty value is stored as 0.
        ''' </summary>
        Private _ValorTaxaCartao As Nullable(Of Decimal)
        ''' <summary>
        ''' Checked by TipoModalidadeCartaoValido for every card payment and, for a refused repeated
        ''' NSU, against the modality already tied to that NSU.
        ''' </summary>
        Private _Modalidade As Nullable(Of Short)
        ''' <summary>
        ''' Written to RecebePgtoCartao as NULL when empty. For a refused repeated NSU it is
        ''' compared with the instalment count already tied to that NSU.
        ''' </summary>
        Private _TotalParcelas As Nullable(Of Short)
        ''' <summary>
        ''' Optional, with a 15-character check when filled. Nothing is written as NULL in the card
        ''' row.
        ''' </summary>
        Private _NumeroResumoVendas As String
        ''' <summary>
        ''' Its presence decides whether the ledger row is written. When checked, it may not precede
        ''' the receipt day, and a closed daily cash for the company on that day rejects it.
        ''' </summary>
        Private _DataEntradaSaida As Nullable(Of Date)
        Private _UsuarioEntradaSaida As String
        Private _ValorEntradaSaida As Nullable(Of Decimal)
        Private _NaturezaEntradaSaida As String
        Private _CapEntradaSaida As String
        ''' <summary>
        ''' Only month and year reach SQL. It must fall in the receipt's month or later and inside
        ''' the obra's period.
        ''' </summary>
        Private _MesPlEntradaSaida As Nullable(Of Date)
        Private _NumeroDocumentoEntradaSaida As String
        Private _EmissaoEntradaSaida As String
        Private _HistoricoLancamentoEntradaSaida As String
        Private _StatusAplicEntradaSaida As Nullable(Of Byte)
        Private _NumeroSequencialEntradaSaida As Nullable(Of Integer)
        Private _DataCadastroEntradaSaida As Nullable(Of Date)
        Private _LancamentoManualEntradaSaida As Nullable(Of Short)
        Private _PossuiLinkEntradaSaida As Nullable(Of Short)
        ''' <summary>
        ''' Only widens the RecebePgtoCartao column list with EntSai_Rpc and NumEs_Rpc. It does not
        ''' cause a ledger row or a new control number.
        ''' </summary>
        Private _AtualizaTaxaCartao As Boolean
        ''' <summary>
        ''' Serialized only when positive, through MeioRecebimentoSpecified. The NumMdr_Rpd value in
        ''' the SQL is obtained from MeioDeRecebimentoUtilizado on Tipo.
        ''' </summary>
        Private _MeioRecebimento As Nullable(Of Integer)
#End Region

#Region "Membrosa Públicos"


        ''' <summary>
        ''' Returns the current message list. EstaValido replaces it on each call, so read it after
        ''' validating.
        ''' </summary>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                ' The field itself is returned, not a copy, so messages a caller adds go into the
                ' list this instance holds.
                Return _inconsistencias
            End Get
        End Property


        ''' <summary>
        ''' Numero, Contador, Valor, the Price values and AtualizaTaxaCartao are XmlIgnore. They
        ''' never come from XML and must be set in code. Contador is written as NumCont in every row
        ''' that RetornaInsertRecebimento builds.
        ''' </summary>
        <XmlIgnore()>
        Public Property Numero() As Integer
            Get
                Return _Numero
            End Get
            Set(ByVal value As Integer)
                _Numero = value
            End Set
        End Property
        ''' <summary>
        ''' Being a Short, the value written to NumCont is limited to the Short range on this side;
        ''' no check in EstaValido looks at it.
        ''' </summary>
        <XmlIgnore()>
        Public Property Contador() As Short
            Get
                Return _Contador
            End Get
            Set(ByVal value As Short)
                _Contador = value
            End Set
        End Property
        ''' <summary>
        ''' Tipo has no Specified companion. XmlSerializer leaves a Nothing string out of the output
        ''' unless IsNullable is set, so a missing Tipo is simply absent from the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property Tipo() As String
            Get
                Return _Tipo
            End Get
            Set(ByVal value As String)
                _Tipo = value
            End Set
        End Property
        ''' <summary>
        ''' DataType "date" writes only the date part, without the time. The other date properties
        ''' use the same setting.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataDevolucao() As Nullable(Of Date)
            Get
                Return _DataDevolucao
            End Get
            Set(ByVal value As Nullable(Of Date))
                _DataDevolucao = value
            End Set
        End Property
        ''' <summary>
        ''' An empty bank reads back as Nothing. BancoDepositoSpecified also drops zero and negative
        ''' codes, so those values do not survive an XML round trip and come back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property BancoDeposito() As Nullable(Of Short)
            Get
                Return _BancoDeposito
            End Get
            Set(ByVal value As Nullable(Of Short))
                _BancoDeposito = value
            End Set
        End Property
        ''' <summary>
        ''' An empty agency is left out by AgenciaDepositoSpecified and returns as Nothing after a
        ''' round trip; EstaValido treats Nothing and an empty string the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property AgenciaDeposito() As String
            Get
                Return _AgenciaDeposito
            End Get
            Set(ByVal value As String)
                _AgenciaDeposito = value
            End Set
        End Property
        ''' <summary>
        ''' Goes with AgenciaDeposito in every deposit rule, and together with BancoDeposito it
        ''' identifies the account checked by ContaCorrenteExiste and FechouCaixaContabil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ContaDeposito() As String
            Get
                Return _ContaDeposito
            End Get
            Set(ByVal value As String)
                _ContaDeposito = value
            End Set
        End Property

        ''' <summary>
        ''' Computed on each read, so every row written by RetornaInsertRecebimento and the card-fee
        ''' comparison in EstaValido see the components as they are at that moment.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property Valor() As Decimal
            Get
                ' Net amount of the payment, rounded to 2 places. It adds principal, juros,
                ' correção, acréscimo, taxa de boleto, multa, juros por atraso and correção por
                ' atraso, then subtracts desconto, desconto de custas, desconto de imposto and
                ' desconto condicional. The embutido values, desconto por antecipação and the
                ' Price values are not part of the sum. Example: 1000.00 + 10.00 + 20.00 + 0.125 -
                ' 5.00 = 1025.125. Math.Round on a Decimal defaults to round-half-to-even, so this
                ' gives 1025.12. The result is written as the amount of the deposit, statement,
                ' payment and breakdown rows, and being XmlIgnore it is never serialized.
                Return Math.Round(ValorPercentualDoPrincipal + ValorPercentualDoJuros + ValorPercentualDeCorrecao + ValorPercentualDoAcrescimo + ValorPercentualDaTaxaBoleto + ValorPercentualDaMultaPorAtraso + ValorPercentualDoJurosAtraso + ValorPercentualDaCorrecaoPorAtraso - (ValorPercentualDoDesconto + ValorPercentualDoDescontoDeCustas + ValorPercentualDoDescontoDeImposto + ValorPercentualDoDescontoCondicional), 2)
            End Get
        End Property
        ''' <summary>
        ''' On a deserialized object this is Nothing. The deposit block of RetornaInsertRecebimento
        ''' fills it, and the Extrato and RecebePgto rows read it after that.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroDeposito() As Nullable(Of Integer)
            Get
                Return _NumeroDeposito
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _NumeroDeposito = value
            End Set
        End Property
        ''' <summary>
        ''' Besides the deposit row, this date becomes DataContabil_Rpd and is the date passed to
        ''' FechouCaixaContabil. It is left out of XML when empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataDeposito() As Nullable(Of Date)
            Get
                Return _DataDeposito
            End Get
            Set(ByVal value As Nullable(Of Date))
                _DataDeposito = value
            End Set
        End Property
        ''' <summary>
        ''' With no Specified companion, Depositado is always written, so the XML always carries the
        ''' flag that chooses the deposit rules.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property Depositado() As Enumeradores.EnumeradoresVenda.SimNao
            Get
                Return _Depositado
            End Get
            Set(ByVal value As Enumeradores.EnumeradoresVenda.SimNao)
                _Depositado = value
            End Set
        End Property
        ''' <summary>
        ''' Sim is what adds the Extrato row, and EstaValido then demands a conciliation date not
        ''' earlier than the deposit date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property Conciliado() As Enumeradores.EnumeradoresVenda.SimNao
            Get
                Return _Conciliado
            End Get
            Set(ByVal value As Enumeradores.EnumeradoresVenda.SimNao)
                _Conciliado = value
            End Set
        End Property
        ''' <summary>
        ''' Used both in the Extrato row and in the deposited RecebePgto values, and passed with the
        ''' deposit bank and account to FechouCaixaContabil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataConciliacao() As Nullable(Of Date)
            Get
                Return _DataConciliacao
            End Get
            Set(ByVal value As Nullable(Of Date))
                _DataConciliacao = value
            End Set
        End Property
        ''' <summary>
        ''' Written to Cheque_Rpg. None of the card checks looks at it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ChequeNumero() As String
            Get
                Return _ChequeNumero
            End Get
            Set(ByVal value As String)
                _ChequeNumero = value
            End Set
        End Property
        ''' <summary>
        ''' For cheques it goes to BancoChq_Rpg as given, 0 included. For cards it is compared with
        ''' the terminal's bank and written as Banco_rpc and Banco_es.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ChequeBanco() As Short
            Get
                Return _ChequeBanco
            End Get
            Set(ByVal value As Short)
                _ChequeBanco = value
            End Set
        End Property
        ''' <summary>
        ''' For card payments it is part of the terminal comparison, but RecebePgtoCartao and
        ''' EntSaiEmpAplic take only bank and account, so it reaches SQL only as AgenciaChq_Rpg.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ChequeAgencia() As String
            Get
                Return _ChequeAgencia
            End Get
            Set(ByVal value As String)
                _ChequeAgencia = value
            End Set
        End Property
        ''' <summary>
        ''' For card payments this account is written as Conta_rpc and Conta_es, besides
        ''' ContaChq_Rpg.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ChequeConta() As String
            Get
                Return _ChequeConta
            End Get
            Set(ByVal value As String)
                _ChequeConta = value
            End Set
        End Property

        ''' <summary>
        ''' Only the date part matters: XML and SQL both drop the time, and EstaValido compares it
        ''' with other dates by day or by month.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property Data() As Nullable(Of Date)
            Get
                Return _Data
            End Get
            Set(ByVal value As Nullable(Of Date))
                _Data = value
            End Set
        End Property
        ''' <summary>
        ''' Left out of XML when empty. In SQL, an empty value or New DateTime(0) gives NULL in
        ''' DataCad_Rpg.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCadastro() As Nullable(Of Date)
            Get
                Return _DataCadastro
            End Get
            Set(ByVal value As Nullable(Of Date))
                _DataCadastro = value
            End Set
        End Property
        ''' <summary>
        ''' UsuarioCadastroSpecified returns False, so after reading XML the registering user has to
        ''' be set in code before the SQL is built, or the rows get an empty literal.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property UsuarioCadastro() As String
            Get
                Return _UsuarioCadastro
            End Get
            Set(ByVal value As String)
                _UsuarioCadastro = value
            End Set
        End Property
        ''' <summary>
        ''' No validation applies. TextoSql writes Nothing as an empty literal in UserResp_Rpg.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property UsuarioResponsavel() As String
            Get
                Return _UsuarioResponsavel
            End Get
            Set(ByVal value As String)
                _UsuarioResponsavel = value
            End Set
        End Property
        ''' <summary>
        ''' An empty description is left out of XML and comes back as Nothing, which the SQL still
        ''' writes as an empty literal.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property Descricao() As String
            Get
                Return _Descricao
            End Get
            Set(ByVal value As String)
                _Descricao = value
            End Set
        End Property
        ''' <summary>
        ''' Principal is checked for range, sign and two decimals, added into Valor and written to
        ''' PercentPrinc_Rpd.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoPrincipal() As Decimal
            Get
                Return _ValorPercentualDoPrincipal
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoPrincipal = value
            End Set
        End Property

        ''' <summary>
        ''' EstaValido accepts a negative correção, and since Valor adds it as given, a negative
        ''' value lowers the net amount.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDeCorrecao() As Decimal
            Get
                Return _ValorPercentualDeCorrecao
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDeCorrecao = value
            End Set
        End Property
        ''' <summary>
        ''' Stored only in PercentCorrEmb_Rpd; Valor does not include it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDeCorrecaoEmbutido() As Decimal
            Get
                Return _ValorPercentualDeCorrecaoEmbutido
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDeCorrecaoEmbutido = value
            End Set
        End Property
        ''' <summary>
        ''' Added into Valor and written to PercentCorrAtr_Rpd. It has range and decimal checks but
        ''' no separate sign check.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDaCorrecaoPorAtraso() As Decimal
            Get
                Return _ValorPercentualDaCorrecaoPorAtraso
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDaCorrecaoPorAtraso = value
            End Set
        End Property
        ''' <summary>
        ''' Written to PercentJurComp_Rpd and added into Valor as given, without a sign check.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoJuros() As Decimal
            Get
                Return _ValorPercentualDoJuros
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoJuros = value
            End Set
        End Property
        ''' <summary>
        ''' Stored only in PercentJurCompEmb_Rpd; Valor does not include it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoJurosEmbutido() As Decimal
            Get
                Return _ValorPercentualDoJurosEmbutido
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoJurosEmbutido = value
            End Set
        End Property
        ''' <summary>
        ''' Added into Valor and written to PercentJurAtr_Rpd; it must be non-negative.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoJurosAtraso() As Decimal
            Get
                Return _ValorPercentualDoJurosAtraso
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoJurosAtraso = value
            End Set
        End Property
        ''' <summary>
        ''' Added into Valor and written to PercentMultaAtr_Rpd; it must be non-negative.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDaMultaPorAtraso() As Decimal
            Get
                Return _ValorPercentualDaMultaPorAtraso
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDaMultaPorAtraso = value
            End Set
        End Property
        ''' <summary>
        ''' Added into Valor and written to PercentAcres_Rpd; it must be non-negative.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoAcrescimo() As Decimal
            Get
                Return _ValorPercentualDoAcrescimo
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoAcrescimo = value
            End Set
        End Property
        ''' <summary>
        ''' Subtracted in Valor and written to PercentDesc_Rpd; it must be non-negative.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoDesconto() As Decimal
            Get
                Return _ValorPercentualDoDesconto
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoDesconto = value
            End Set
        End Property
        ''' <summary>
        ''' Written to PercentDescAntec_Rpd even though Valor leaves it out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoDescontoPorAntecipacao() As Decimal
            Get
                Return _ValorPercentualDoDescontoPorAntecipacao
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoDescontoPorAntecipacao = value
            End Set
        End Property
        ''' <summary>
        ''' Subtracted in Valor and written to PercentDescontoCusta_Rpd; it must be non-negative.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoDescontoDeCustas() As Decimal
            Get
                Return _ValorPercentualDoDescontoDeCustas
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoDescontoDeCustas = value
            End Set
        End Property
        ''' <summary>
        ''' Subtracted in Valor and written to PercentDescontoImposto_Rpd.
        ''' Parcela.ValorDescontoImposto sums this field over the parcel's receipts whose Depositado
        ''' is Nao when the parcel is not in the Nao state.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoDescontoDeImposto() As Decimal
            Get
                Return _ValorPercentualDoDescontoDeImposto
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoDescontoDeImposto = value
            End Set
        End Property
        ''' <summary>
        ''' Subtracted in Valor and written to PercentDescontoCondicional_rpd; it must be
        ''' non-negative.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDoDescontoCondicional() As Decimal
            Get
                Return _ValorPercentualDoDescontoCondicional
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoDescontoCondicional = value
            End Set
        End Property
        ''' <summary>
        ''' Added into Valor and written to PercentTaxaBol_Rpd; it must be non-negative.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorPercentualDaTaxaBoleto() As Decimal
            Get
                Return _ValorPercentualDaTaxaBoleto
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDaTaxaBoleto = value
            End Set
        End Property
        ''' <summary>
        ''' EstaValido checks this property, while the SQL uses the HistoricoContabil parameter of
        ''' RetornaInsertRecebimento. The validated text and the stored text are the same only when
        ''' the caller passes this value as that argument.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property HistoricoContabil() As String
            Get
                Return _HistoricoContabil
            End Get
            Set(ByVal value As String)
                _HistoricoContabil = value
            End Set
        End Property

        ''' <summary>
        ''' Validated when filled, but the deposit row takes its category from the
        ''' CategMovFinanceira parameter of RetornaInsertRecebimento.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property CategControleFinancDeposito() As String
            Get
                Return _CategControleFinancDeposito
            End Get
            Set(ByVal value As String)
                _CategControleFinancDeposito = value
            End Set
        End Property
        <XmlIgnore()>
        Public Property ValorPercentualDoPrincipalPrice() As Decimal
            Get
                Return _ValorPercentualDoPrincipalPrice
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoPrincipalPrice = value
            End Set
        End Property
        <XmlIgnore()>
        Public Property ValorPercentualDoJurosPrice() As Decimal
            Get
                Return _ValorPercentualDoJurosPrice
            End Get
            Set(ByVal value As Decimal)
                _ValorPercentualDoJurosPrice = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized when it has a value. The SQL writes the constant 1 in EntSai_es and
        ''' EntSai_Rpc.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property EntradaSaida() As Nullable(Of Byte)
            Get
                Return _EntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Byte))
                _EntradaSaida = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized when it has a value, so a number generated while building the SQL also
        ''' appears in XML written from the same object afterwards.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroEntradaSaida() As Nullable(Of Integer)
            Get
                Return _NumeroEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _NumeroEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Written unquoted to NumTerminal_rpc. EstaValido requires it for card payments and checks
        ''' it against the company's terminals.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroTerminal() As Nullable(Of Integer)
            Get
                Return _NumeroTerminal
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _NumeroTerminal = value
            End Set
        End Property
        ''' <summary>
        ''' Only Nothing is left out of XML; an empty NSU is still written, but EstaValido treats
        ''' both as missing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NSU() As String
            Get
                Return _NSU
            End Get
            Set(ByVal value As String)
                _NSU = value
            End Set
        End Property
        ''' <summary>
        ''' Any incoming value is replaced while the card row is built. The new value then
        ''' serializes because it is no longer Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroReferencia() As String
            Get
                Return _NumeroReferencia
            End Get
            Set(ByVal value As String)
                _NumeroReferencia = value
            End Set
        End Property
        ''' <summary>
        ''' Required for card payments, with the same 15-character check as the NSU.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property CodigoAutorizacao() As String
            Get
                Return _CodigoAutorizacao
            End Get
            Set(ByVal value As String)
                _CodigoAutorizacao = value
            End Set
        End Property
        ''' <summary>
        ''' Written to XML whenever it has a value, 0 included.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorTaxaCartao() As Nullable(Of Decimal)
            Get
                Return _ValorTaxaCartao
            End Get
            Set(ByVal value As Nullable(Of Decimal))
                _ValorTaxaCartao = value
            End Set
        End Property
        ''' <summary>
        ''' Written unquoted to Modalidade_rpc.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property Modalidade() As Nullable(Of Short)
            Get
                Return _Modalidade
            End Get
            Set(ByVal value As Nullable(Of Short))
                _Modalidade = value
            End Set
        End Property
        ''' <summary>
        ''' For a refused repeated NSU it must match the instalment count already tied to that NSU.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property TotalParcelas() As Nullable(Of Short)
            Get
                Return _TotalParcelas
            End Get
            Set(ByVal value As Nullable(Of Short))
                _TotalParcelas = value
            End Set
        End Property
        ''' <summary>
        ''' Optional, with a 15-character check when filled.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroResumoVendas() As String
            Get
                Return _NumeroResumoVendas
            End Get
            Set(ByVal value As String)
                _NumeroResumoVendas = value
            End Set
        End Property
        ''' <summary>
        ''' Checked with HasValue, it both triggers the ledger row and adds the EntSai_Rpc and
        ''' NumEs_Rpc columns to the card row.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataEntradaSaida() As Nullable(Of Date)
            Get
                Return _DataEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Date))
                _DataEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Required once the ledger group is filled. Together with a card fee it also drives the
        ''' user's authority check.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property UsuarioEntradaSaida() As String
            Get
                Return _UsuarioEntradaSaida
            End Get
            Set(ByVal value As String)
                _UsuarioEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Must be strictly positive and equal to ValorTaxaCartao. Example: a fee of 12.50 with a
        ''' ledger value of 12.50 passes, while 12.50 against 12.49 adds the mismatch message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property ValorEntradaSaida() As Nullable(Of Decimal)
            Get
                Return _ValorEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Decimal))
                _ValorEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Up to 15 characters and must be an active financial control category.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NaturezaEntradaSaida() As String
            Get
                Return _NaturezaEntradaSaida
            End Get
            Set(ByVal value As String)
                _NaturezaEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Up to 15 characters and must be found by ExisteCap in the dominioCap list passed to
        ''' EstaValido.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property CapEntradaSaida() As String
            Get
                Return _CapEntradaSaida
            End Get
            Set(ByVal value As String)
                _CapEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Example: a receipt on the 15th and a planning date on the 2nd of the same month pass the
        ''' month comparison, and the row stores day 01 of that month.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property MesPlEntradaSaida() As Nullable(Of Date)
            Get
                Return _MesPlEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Date))
                _MesPlEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Optional, with a 50-character check when filled.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroDocumentoEntradaSaida() As String
            Get
                Return _NumeroDocumentoEntradaSaida
            End Get
            Set(ByVal value As String)
                _NumeroDocumentoEntradaSaida = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property EmissaoEntradaSaida() As String
            Get
                Return _EmissaoEntradaSaida
            End Get
            Set(ByVal value As String)
                _EmissaoEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Required, with a 500-character check, only when historicoContabilObrigatorio is True for
        ''' a filled ledger group.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property HistoricoLancamentoEntradaSaida() As String
            Get
                Return _HistoricoLancamentoEntradaSaida
            End Get
            Set(ByVal value As String)
                _HistoricoLancamentoEntradaSaida = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property StatusAplicEntradaSaida() As Nullable(Of Byte)
            Get
                Return _StatusAplicEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Byte))
                _StatusAplicEntradaSaida = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroSequencialEntradaSaida() As Nullable(Of Integer)
            Get
                Return _NumeroSequencialEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _NumeroSequencialEntradaSaida = value
            End Set
        End Property
        ''' <summary>
        ''' Required once the ledger group is filled and not earlier than the receipt day. It is
        ''' written as DataCad_es.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCadastroEntradaSaida() As Nullable(Of Date)
            Get
                Return _DataCadastroEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Date))
                _DataCadastroEntradaSaida = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property LancamentoManualEntradaSaida() As Nullable(Of Short)
            Get
                Return _LancamentoManualEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Short))
                _LancamentoManualEntradaSaida = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property PossuiLinkEntradaSaida() As Nullable(Of Short)
            Get
                Return _PossuiLinkEntradaSaida
            End Get
            Set(ByVal value As Nullable(Of Short))
                _PossuiLinkEntradaSaida = value
            End Set
        End Property

        ''' <summary>
        ''' When True, the EntSai_Rpc and NumEs_Rpc columns are written to RecebePgtoCartao even
        ''' without DataEntradaSaida.
        ''' </summary>
        <XmlIgnore()>
        Public Property AtualizaTaxaCartao() As Boolean
            Get
                Return _AtualizaTaxaCartao
            End Get
            Set(ByVal value As Boolean)
                _AtualizaTaxaCartao = value
            End Set
        End Property

        ''' <summary>
        ''' Zero and negative values are left out of XML by MeioRecebimentoSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(form:=XmlSchemaForm.Unqualified)>
        Public Property MeioRecebimento() As Nullable(Of Integer)
            Get
                Return _MeioRecebimento
            End Get
            Set(ByVal value As Nullable(Of Integer))
                _MeioRecebimento = value
            End Set
        End Property

        ''' <summary>
        ''' Makes a value fit inside a single-quoted SQL literal by doubling each apostrophe, so a'b
        ''' becomes a''b. Convert.ToString turns Nothing into an empty string, so a missing text is
        ''' written as '' and not NULL. Call sites that need NULL test for Nothing before calling.
        ''' </summary>
        Private Shared Function TextoSql(valor As Object) As String
            ' Only apostrophes change; every other character, line breaks included, passes through
            ' as it is, and a non-string argument goes through Convert.ToString first.
            Return Convert.ToString(valor).Replace("'", "''")
        End Function

        ''' <summary>
        ''' Builds the SQL batch for one received payment without running it. The batch holds an
        ''' optional Depositos row, an optional Extrato row, the RecebePgto row, for card payments
        ''' ("T") an optional EntSaiEmpAplic row and the RecebePgtoCartao row, and finally the
        ''' RecebePgtoDiv row. Each statement ends in ";" and they are meant to run together in this
        ''' order. It assumes EstaValido passed, because several Nullable values are read with
        ''' .Value, which throws InvalidOperationException when empty. It also changes this object:
        ''' Numero, NumeroDeposito, NumeroEntradaSaida and NumeroReferencia are overwritten here.
        ''' </summary>
        Public Function RetornaInsertRecebimento(empresa As Short, obra As String, numeroVenda As Integer, clientePrincipal As Integer,
                                                 parcela As Parcela, HistoricoContabil As String, CategMovFinanceira As String) As StringBuilder

            ' New helpers are created on each call: CtUauDeposito supplies deposit numbers, obras
            ' the obra lookup and gerRecebimento the NumMdr_Rpd value.
            Dim CtUauDeposito As New Comp.GerDeposito
            Dim gerRecebimento As New GerRecebimento
            ' Every statement is appended to this one builder, which goes back to the caller to
            ' run. Nothing is executed here.
            Dim sqlInsert As New StringBuilder
            Dim contaBanco As String
            Dim obras As New Comp.GerObras
            Dim dados As Repositorio.Obras

            ' Besides the .Value reads, failures can come from the number generators and the obra
            ' lookup. Any of them ends the method with the exception.
            Try
                ' Numero is always replaced by the parcel's receipt number, and every statement
                ' below uses it. Because it is XmlIgnore, it never comes from XML either.
                Me.Numero = parcela.NumeroDoRecebimento

                ' This same test appears again in the RecebePgto row, so the deposit row and the
                ' deposit columns are always chosen together.
                If Depositado.Equals(Enumeradores.EnumeradoresVenda.SimNao.Sim) Then

                    ' The deposit number is generated here and kept in NumeroDeposito because the
                    ' Extrato row (Numero_doc) and the RecebePgto row (NumDep_Rpg) below reuse it.
                    ' This block must therefore stay before them.
                    NumeroDeposito = CtUauDeposito.GerarNumeroDeDeposito(empresa, Me.BancoDeposito)

                    ' Depositos has 12 columns, and the 12 values below follow them in order.
                    sqlInsert.AppendLine(" INSERT INTO Depositos ")
                    sqlInsert.AppendLine(" ( ")
                    sqlInsert.AppendLine("   Empresa_dep ")
                    sqlInsert.AppendLine(" , Numero_Dep ")
                    sqlInsert.AppendLine(" , Banco_Dep ")
                    sqlInsert.AppendLine(" , Conta_Dep ")
                    sqlInsert.AppendLine(" , Agencia_Dep ")
                    sqlInsert.AppendLine(" , Data_Dep ")
                    sqlInsert.AppendLine(" , Valor_Dep ")
                    sqlInsert.AppendLine(" , Conciliado_Dep ")
                    sqlInsert.AppendLine(" , HistLanc_Dep ")
                    sqlInsert.AppendLine(" , CategMovFin_Dep ")
                    sqlInsert.AppendLine(" , UsrCad_dep ")
                    sqlInsert.AppendLine(" , DataCad_dep ")
                    sqlInsert.AppendLine(" ) ")
                    sqlInsert.AppendLine(" VALUES ")
                    sqlInsert.AppendLine(" ( ")
                    ' Numbers are formatted unquoted with {0}, and text values are quoted and
                    ' passed through TextoSql.
                    sqlInsert.AppendFormat("    {0} ", empresa)
                    sqlInsert.AppendFormat(" ,  {0} ", Me.NumeroDeposito)
                    ' An empty Nullable formats as empty text. EstaValido requires a positive bank
                    ' for deposited payments, so on a validated object this writes the bank code.
                    sqlInsert.AppendFormat(" ,  {0} ", Me.BancoDeposito)
                    ' The account comes before the agency, matching the column order Conta_Dep
                    ' then Agencia_Dep.
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ContaDeposito))
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.AgenciaDeposito))
                    ' Dates go into the SQL as month/day/year text. In a .NET custom format the
                    ' "/" stands for the current culture's date separator, so the text follows
                    ' that culture. DataDeposito must have a value; EstaValido requires it for
                    ' deposited payments.
                    sqlInsert.AppendFormat(" , '{0}'", Me.DataDeposito.Value.ToString("MM/dd/yyyy"))
                    ' Decimal.ToString uses the current culture, so under a culture with a comma
                    ' decimal mark 1025,25 becomes 1025.25 here. The default format has no group
                    ' separators, so only the decimal mark needs replacing. Every decimal below
                    ' uses the same pattern.
                    sqlInsert.AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
                    ' Conciliado is written as the numeric value of the SimNao enum.
                    sqlInsert.AppendFormat(" ,  {0} ", CStr(CInt(Me.Conciliado)))
                    ' HistoricoContabil here is the parameter, not the property. VB names are
                    ' case-insensitive, so the parameter hides the property of the same name, and
                    ' only Me.HistoricoContabil would read the property. Empty or Nothing writes
                    ' NULL.
                    If Not String.IsNullOrEmpty(HistoricoContabil) Then
                        ' AppendFormat adds no line break while the NULL branch uses AppendLine.
                        ' Either layout is valid within the values list.
                        sqlInsert.AppendFormat("   ,  '{0}'", TextoSql(HistoricoContabil))
                    Else
                        sqlInsert.AppendLine("   ,  NULL")
                    End If
                    ' The category comes from the CategMovFinanceira parameter. Empty or Nothing
                    ' writes NULL.
                    If Not String.IsNullOrEmpty(CategMovFinanceira) Then
                        sqlInsert.AppendFormat("   ,  '{0}'", TextoSql(CategMovFinanceira))
                    Else
                        sqlInsert.AppendLine("   ,  NULL")
                    End If
                    ' A Nothing UsuarioCadastro is written as an empty literal here, not NULL.
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.UsuarioCadastro))
                    ' The deposit's registration date is always today, not DataCadastro.
                    sqlInsert.AppendFormat(" , '{0}'", Date.Today.ToString("MM/dd/yyyy"), Date.Today.ToShortDateString)
                    ' Each statement closes with ");" so one batch can hold several inserts.
                    sqlInsert.AppendLine(" ); ")
                End If

                ' EstaValido rejects Conciliado = Sim unless Depositado = Sim. So on a validated
                ' object, the deposit number, bank and account used here were set by the deposit
                ' block above.
                If Conciliado.Equals(Enumeradores.EnumeradoresVenda.SimNao.Sim) Then
                    ' Extrato has 11 columns, and the 11 values below follow them in order.
                    sqlInsert.AppendLine("INSERT INTO Extrato ")
                    sqlInsert.AppendLine(" ( ")
                    sqlInsert.AppendLine(" Empresa_doc ")
                    sqlInsert.AppendLine(" , Data_doc ")
                    sqlInsert.AppendLine(" , Valor_doc ")
                    sqlInsert.AppendLine(" , Banco_doc ")
                    sqlInsert.AppendLine(" , Conta_doc ")
                    sqlInsert.AppendLine(" , Numero_doc ")
                    sqlInsert.AppendLine(" , UsrCad_doc ")
                    sqlInsert.AppendLine(" , Descricao_doc ")
                    sqlInsert.AppendLine(" , Tipo_doc ")
                    sqlInsert.AppendLine(" , Status_doc ")
                    sqlInsert.AppendLine(" , DataCad_doc ")
                    sqlInsert.AppendLine(" ) ")
                    sqlInsert.AppendLine("VALUES ")
                    sqlInsert.AppendLine(" ( ")
                    ' The statement's Data_doc is the conciliation date, not the deposit date.
                    sqlInsert.AppendFormat("    {0} ", empresa)
                    ' Nullable.Equals does not throw when the value is empty, so both sides of the
                    ' non-short-circuit Or are evaluated without error. An empty date or New
                    ' DateTime(0) becomes NULL. The other optional dates below use the same test.
                    If Not Me.DataConciliacao.HasValue Or Me.DataConciliacao.Equals(New DateTime(0)) Then
                        sqlInsert.AppendLine("   ,  NULL ")
                    Else
                        sqlInsert.AppendFormat(" , '{0}'", Me.DataConciliacao.Value.ToString("MM/dd/yyyy"))
                    End If
                    ' The same rounded Valor as the deposit row, so both rows hold the same
                    ' amount.
                    sqlInsert.AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
                    ' Unlike the deposit row, an empty bank is written here as an explicit NULL.
                    If Not Me.BancoDeposito.HasValue Then
                        sqlInsert.AppendLine("   ,  NULL ")
                    Else
                        sqlInsert.AppendFormat(" ,  {0} ", Me.BancoDeposito)
                    End If
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ContaDeposito))
                    ' NumeroDeposito is written as quoted text; when it has no value, the literal
                    ' is ''.
                    sqlInsert.AppendFormat(" , '{0}'", Me.NumeroDeposito)
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.UsuarioCadastro))
                    ' Descricao_doc gets fixed text, and Tipo_doc and Status_doc get the constants
                    ' 1 and 2, whatever this object holds.
                    sqlInsert.AppendLine("   , 'Lançamento de Depósito'")
                    sqlInsert.AppendLine("   ,  1 ")
                    sqlInsert.AppendLine("   ,  2 ")
                    ' The statement's registration date is always today.
                    sqlInsert.AppendFormat(" , '{0}'", Date.Today.ToString("MM/dd/yyyy"), Date.Today.ToShortDateString)
                    sqlInsert.AppendLine(" ); ")
                End If

                ' RecebePgto has 23 columns, and the values below must keep the same order and
                ' count.
                sqlInsert.AppendLine(" INSERT INTO RecebePgto ")
                ' The values start after VALUES and must line up one by one with these columns.
                sqlInsert.AppendLine(" ( ")
                sqlInsert.AppendLine("   Empresa_rpg ")
                sqlInsert.AppendLine(" , NumCont_Rpg ")
                sqlInsert.AppendLine(" , NumReceb_Rpg ")
                sqlInsert.AppendLine(" , Tipo_Rpg ")
                sqlInsert.AppendLine(" , BancoChq_Rpg ")
                sqlInsert.AppendLine(" , AgenciaChq_Rpg ")
                sqlInsert.AppendLine(" , ContaChq_Rpg ")
                sqlInsert.AppendLine(" , Cheque_Rpg ")
                sqlInsert.AppendLine(" , ProrrogaChq_Rpg ")
                sqlInsert.AppendLine(" , DataCad_Rpg ")
                sqlInsert.AppendLine(" , Valor_Rpg ")
                sqlInsert.AppendLine(" , DescTit_Rpg ")
                sqlInsert.AppendLine(" , UserResp_Rpg ")
                sqlInsert.AppendLine(" , User_Rpg ")
                sqlInsert.AppendLine(" , Cliente_Rpg ")
                sqlInsert.AppendLine(" , BancoDep_Rpg ")
                sqlInsert.AppendLine(" , AgenciaDep_Rpg ")
                sqlInsert.AppendLine(" , ContaDep_Rpg ")
                sqlInsert.AppendLine(" , DataDep_Rpg ")
                sqlInsert.AppendLine(" , NumDep_Rpg ")
                sqlInsert.AppendLine(" , DataDev_Rpg ")
                sqlInsert.AppendLine(" , DataConciliacao_Rpg ")
                sqlInsert.AppendLine(" , Status_Rpg ")
                sqlInsert.AppendLine(" ) ")
                sqlInsert.AppendLine(" VALUES ")
                sqlInsert.AppendLine(" ( ")
                ' empresa, Contador and Numero identify the payment and repeat at the start of the
                ' card and breakdown rows.
                sqlInsert.AppendFormat("    {0} ", empresa)
                sqlInsert.AppendFormat(" ,  {0} ", Me.Contador)
                sqlInsert.AppendFormat(" ,  {0} ", Me.Numero)
                ' Tipo goes through TextoSql, so a Nothing value becomes an empty literal here.
                sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.Tipo))

                ' ChequeBanco is not nullable, so an unset bank is written as 0.
                sqlInsert.AppendFormat(" ,  {0} ", Me.ChequeBanco)


                ' Only Nothing turns into '0'; an empty string is written as ''. The matching XML
                ' Specified properties use the same Nothing test.
                If Me.ChequeAgencia Is Nothing Then
                    ' The quoted '0' stores the text zero in the column.
                    sqlInsert.AppendLine("  , '0' ")
                Else
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ChequeAgencia))
                End If

                If Me.ChequeConta Is Nothing Then
                    sqlInsert.AppendLine("  , '0' ")
                Else
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ChequeConta))
                End If

                If Me.ChequeNumero Is Nothing Then
                    sqlInsert.AppendLine("  , '0' ")
                Else
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ChequeNumero))
                End If

                ' Values follow the column list by position. So Data goes to ProrrogaChq_Rpg and
                ' DataCadastro goes to DataCad_Rpg. Data must have a value here.
                sqlInsert.AppendFormat(" , '{0}'", Me.Data.Value.ToString("MM/dd/yyyy"))

                ' A DataCadastro of New DateTime(0) counts as unset, like an empty one.
                If Not Me.DataCadastro.HasValue Or Me.DataCadastro.Equals(New DateTime(0)) Then
                    sqlInsert.AppendLine("  , NULL ")
                Else
                    sqlInsert.AppendFormat(" , '{0}'", Me.DataCadastro.Value.ToString("MM/dd/yyyy"))
                End If

                ' Valor is read again here. The components do not change during this method, so
                ' every row gets the same figure.
                sqlInsert.AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.Descricao))
                sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.UsuarioResponsavel))
                sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.UsuarioCadastro))
                ' Cliente_Rpg takes the clientePrincipal parameter, written unquoted.
                sqlInsert.AppendFormat(" ,  {0} ", clientePrincipal)

                ' The deposit columns and Status_Rpg depend on Depositado. Both branches must
                ' append exactly eight values, the seven deposit fields plus the status, to match
                ' the column list. Status_Rpg is 1 when deposited and 0 when not. DataDevolucao is
                ' written only for deposited payments; otherwise it is NULL even if set.
                If Depositado.Equals(Enumeradores.EnumeradoresVenda.SimNao.Sim) Then
                    ' Written unquoted; EstaValido requires a positive bank for deposited
                    ' payments.
                    sqlInsert.AppendFormat(" ,  {0} ", Me.BancoDeposito)
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.AgenciaDeposito))
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ContaDeposito))
                    sqlInsert.AppendFormat(" , '{0}'", Me.DataDeposito.Value.ToString("MM/dd/yyyy"))
                    ' Assigned by the deposit block at the top, which runs under the same
                    ' Depositado test.
                    sqlInsert.AppendFormat(" ,  {0} ", Me.NumeroDeposito)
                    If Not Me.DataDevolucao.HasValue Or Me.DataDevolucao.Equals(New DateTime(0)) Then
                        sqlInsert.AppendLine("  , NULL ")
                    Else
                        sqlInsert.AppendFormat(" , '{0}'", Me.DataDevolucao.Value.ToString("MM/dd/yyyy"))
                    End If

                    If Not Me.DataConciliacao.HasValue Or Me.DataConciliacao.Equals(New DateTime(0)) Then
                        sqlInsert.AppendLine("  , NULL ")
                    Else
                        sqlInsert.AppendFormat(" , '{0}'", Me.DataConciliacao.Value.ToString("MM/dd/yyyy"))
                    End If

                    sqlInsert.AppendLine("  , 1 ")

                Else
                    ' Seven NULLs, in order BancoDep, AgenciaDep, ContaDep, DataDep, NumDep,
                    ' DataDev and DataConciliacao, and then a status of 0.
                    sqlInsert.AppendLine("  , NULL ")
                    sqlInsert.AppendLine("  , NULL ")
                    sqlInsert.AppendLine("  , NULL ")
                    sqlInsert.AppendLine("  , NULL ")
                    sqlInsert.AppendLine("  , NULL ")
                    sqlInsert.AppendLine("  , NULL ")
                    sqlInsert.AppendLine("  , NULL ")
                    sqlInsert.AppendLine("  , 0 ")
                End If

                ' Closes the RecebePgto statement, which every call writes.
                sqlInsert.AppendLine(" ); ")

                ' "T" is the card payment type, as the validation messages name it. The comparison
                ' is ordinal and case-sensitive, and Tipo must not be Nothing because Equals is
                ' called on it.
                If Tipo.Equals("T") Then

                    ' One counter helper serves both the ledger control number and the card
                    ' reference number.
                    Dim gerar As New Comp.GerNumControl

                    ' The ledger row for the card fee is written only when DataEntradaSaida has a
                    ' value. Its value, planning month and registration date are read here with
                    ' .Value or as text, and EstaValido requires them once the ledger checks
                    ' apply.
                    If Me.DataEntradaSaida.HasValue = True Then

                        ' A new number from the "Controles-Financeiros" counter. It is kept in
                        ' NumeroEntradaSaida so the RecebePgtoCartao row below can link to it
                        ' through NumEs_Rpc.
                        Me.NumeroEntradaSaida = gerar.GeraNumControl("Controles-Financeiros", empresa)

                        ' contaBanco first holds the obra code used for the lookup. It then
                        ' becomes the obra's fiscal code when the lookup is not at EOF. With no
                        ' row, ObraFisc_es falls back to the obra code itself.
                        contaBanco = obra
                        dados = obras.ConsultarObras(empresa, contaBanco)
                        If dados.DefaultView.EOF = False Then

                            contaBanco = dados.FiscControleFin_obr
                        End If

                        ' EntSaiEmpAplic has 23 columns, and the 23 values below follow them in
                        ' order, several of them constants.
                        sqlInsert.AppendLine(" INSERT INTO EntSaiEmpAplic ")
                        sqlInsert.AppendLine(" ( ")
                        sqlInsert.AppendLine("   Empresa_es ")
                        sqlInsert.AppendLine(" , Banco_es ")
                        sqlInsert.AppendLine(" , Conta_es ")
                        sqlInsert.AppendLine(" , Num_es ")
                        sqlInsert.AppendLine(" , EntSai_es ")
                        sqlInsert.AppendLine(" , Obra_es ")
                        sqlInsert.AppendLine(" , Data_es ")
                        sqlInsert.AppendLine(" , Usuario_es ")
                        sqlInsert.AppendLine(" , Valor_es ")
                        sqlInsert.AppendLine(" , Natureza_es ")
                        sqlInsert.AppendLine(" , Cap_es ")
                        sqlInsert.AppendLine(" , MesPL_es ")
                        sqlInsert.AppendLine(" , NumDoc_es ")
                        sqlInsert.AppendLine(" , Emissao_es ")
                        sqlInsert.AppendLine(" , HistLanc_es ")
                        sqlInsert.AppendLine(" , StatusAplic_es ")
                        sqlInsert.AppendLine(" , NumSeq_es ")
                        sqlInsert.AppendLine(" , DataCad_es ")
                        sqlInsert.AppendLine(" , LancManual_es ")
                        sqlInsert.AppendLine(" , PossuiLink_es ")
                        sqlInsert.AppendLine(" , TipoControle_es ")
                        sqlInsert.AppendLine(" , ClienteVenda_es ")
                        sqlInsert.AppendLine(" , ObraFisc_es ")
                        sqlInsert.AppendLine(" ) ")
                        sqlInsert.AppendLine("VALUES ")
                        sqlInsert.AppendLine(" ( ")
                        sqlInsert.AppendFormat("    {0} ", empresa)
                        ' The ledger row uses the card's bank and account, ChequeBanco and
                        ' ChequeConta, which EstaValido matches against the payment terminal.
                        sqlInsert.AppendFormat(" ,  {0} ", Me.ChequeBanco)
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ChequeConta))
                        ' The control number generated just above, which NumEs_Rpc repeats in the
                        ' card row.
                        sqlInsert.AppendFormat(" ,  {0} ", Me.NumeroEntradaSaida)
                        ' EntSai_es gets the constant 1. AppendFormat with no placeholder simply
                        ' appends the text.
                        sqlInsert.AppendFormat(" ,   1 ")
                        ' Obra_es gets the obra code, while ObraFisc_es at the end gets
                        ' contaBanco.
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(obra))
                        sqlInsert.AppendFormat(" , '{0}'", Me.DataEntradaSaida.Value.ToString("MM/dd/yyyy"))
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.UsuarioEntradaSaida))
                        ' When the ledger fields pass EstaValido, this equals ValorTaxaCartao, the
                        ' fee written to RecebePgtoCartao below.
                        sqlInsert.AppendFormat(" ,  {0} ", Me.ValorEntradaSaida.ToString.Replace(",", "."))
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.NaturezaEntradaSaida))
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.CapEntradaSaida))
                        ' Only the month and year of MesPlEntradaSaida are used; the day is always
                        ' 01.
                        sqlInsert.AppendFormat(" , '{0}'", Me.MesPlEntradaSaida.Value.ToString("MM/01/yyyy"))
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.NumeroDocumentoEntradaSaida))
                        ' Emissao_es gets fixed text.
                        sqlInsert.AppendFormat(" , 'Débito C/C' ")
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.HistoricoLancamentoEntradaSaida))
                        ' StatusAplic_es and NumSeq_es get 0. After DataCad_es, LancManual_es gets
                        ' 1 and PossuiLink_es gets 0.
                        sqlInsert.AppendFormat(" ,   0 ")
                        sqlInsert.AppendFormat(" ,   0 ")
                        ' Read with .Value. EstaValido requires it once the ledger checks apply.
                        sqlInsert.AppendFormat(" , '{0}'", Me.DataCadastroEntradaSaida.Value.ToString("MM/dd/yyyy"))
                        sqlInsert.AppendFormat(" ,   1 ")
                        sqlInsert.AppendFormat(" ,   0 ")
                        ' TipoControle_es gets the constant 9.
                        sqlInsert.AppendFormat(" ,  {0}", 9)
                        ' ClienteVenda_es is quoted, unlike Cliente_Rpg in the RecebePgto row.
                        sqlInsert.AppendFormat(" , '{0}'", clientePrincipal)
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(contaBanco))
                        sqlInsert.AppendLine(" ); ")
                    End If
                    ' Every card payment takes a new reference number from the "NSUREFCARTAO"
                    ' counter, called with Nothing as the company. It replaces any
                    ' NumeroReferencia already set.
                    Me.NumeroReferencia = gerar.GeraNumControl("NSUREFCARTAO", Nothing)
                    ' RecebePgtoCartao has 14 fixed columns, plus the two optional ones added
                    ' below.
                    sqlInsert.AppendLine(" INSERT INTO RecebePgtoCartao ")
                    sqlInsert.AppendLine(" ( ")
                    sqlInsert.AppendLine("   Empresa_rpc ")
                    sqlInsert.AppendLine(" , NumCont_rpc ")
                    sqlInsert.AppendLine(" , NumReceb_rpc ")
                    sqlInsert.AppendLine(" , Tipo_rpc ")
                    sqlInsert.AppendLine(" , Conta_rpc ")
                    sqlInsert.AppendLine(" , Banco_rpc ")
                    sqlInsert.AppendLine(" , NumTerminal_rpc ")
                    sqlInsert.AppendLine(" , NSU_rpc ")
                    sqlInsert.AppendLine(" , NumReferencia_rpc ")
                    sqlInsert.AppendLine(" , CodAutorizacao_rpc ")
                    sqlInsert.AppendLine(" , ValorTaxaCartao_rpc ")
                    sqlInsert.AppendLine(" , Modalidade_rpc ")
                    sqlInsert.AppendLine(" , TotalParcelas_rpc ")
                    sqlInsert.AppendLine(" , NumResumoVenda_rpc ")
                    ' The optional EntSai_Rpc and NumEs_Rpc columns are added under this exact
                    ' condition, and their values are added under the same condition below. The
                    ' two tests must stay identical or the column and value counts differ. When
                    ' AtualizaTaxaCartao is True and DataEntradaSaida is empty, no new number is
                    ' generated above, so NumEs_Rpc gets whatever NumeroEntradaSaida the caller
                    ' set.
                    If AtualizaTaxaCartao OrElse Me.DataEntradaSaida.HasValue Then
                        sqlInsert.AppendLine(" , EntSai_Rpc ")
                        sqlInsert.AppendLine(" , NumEs_Rpc ")
                    End If
                    sqlInsert.AppendLine(" ) ")
                    sqlInsert.AppendLine("VALUES ")
                    sqlInsert.AppendLine(" ( ")
                    sqlInsert.AppendFormat("    {0} ", empresa)
                    sqlInsert.AppendFormat(" ,  {0} ", Me.Contador)
                    sqlInsert.AppendFormat(" ,  {0} ", Me.Numero)
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.Tipo))
                    ' Account before bank, following the column list Conta_rpc then Banco_rpc.
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.ChequeConta))
                    sqlInsert.AppendFormat(" ,  {0} ", Me.ChequeBanco)
                    ' Written unquoted. EstaValido requires a terminal for card payments.
                    sqlInsert.AppendFormat(" ,  {0} ", Me.NumeroTerminal)
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.NSU))
                    ' The reference number generated just above, not the one the caller may have
                    ' set.
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.NumeroReferencia))
                    sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.CodigoAutorizacao))
                    ' IsNothing is True for an empty Nullable, so a missing card fee is stored as
                    ' 0, not NULL.
                    If IsNothing(Me.ValorTaxaCartao) Then
                        sqlInsert.AppendLine("  , 0 ")
                    Else
                        sqlInsert.AppendFormat(" ,  {0} ", Me.ValorTaxaCartao.ToString.Replace(",", "."))
                    End If
                    ' Written unquoted as its number.
                    sqlInsert.AppendFormat(" ,  {0} ", Me.Modalidade)
                    If Not Me.TotalParcelas.HasValue Then
                        sqlInsert.AppendLine("  , NULL ")
                    Else
                        sqlInsert.AppendFormat(" ,  {0} ", Me.TotalParcelas)
                    End If
                    ' Nothing writes NULL; an empty string is written as ''.
                    If Me.NumeroResumoVendas Is Nothing Then
                        sqlInsert.AppendLine("  , NULL ")
                    Else
                        sqlInsert.AppendFormat(" , '{0}'", TextoSql(Me.NumeroResumoVendas))
                    End If
                    ' Same condition as the column list above. EntSai_Rpc is always 1.
                    If AtualizaTaxaCartao OrElse Me.DataEntradaSaida.HasValue Then
                        sqlInsert.AppendLine("  , 1 ")
                        sqlInsert.AppendFormat(" ,  {0} ", Me.NumeroEntradaSaida)
                    End If
                    ' Closes the card row, whether it has 14 or 16 columns.
                    sqlInsert.AppendLine(" ); ")


                End If

                ' One breakdown row per payment, with 45 columns and 45 values in the same order;
                ' a new column needs its value at the same position. Tipo_Rpd receives the
                ' parcel's TipoParcela and ParcType_Rpd its TipoRecebimento, while TipoRpg_Rpd
                ' receives this payment's Tipo.
                sqlInsert.AppendLine("INSERT INTO RecebePgtoDiv ")
                sqlInsert.AppendLine(" ( ")
                sqlInsert.AppendLine("   Empresa_Rpd ")
                sqlInsert.AppendLine(" , NumCont_Rpd ")
                sqlInsert.AppendLine(" , NumReceb_Rpd ")
                sqlInsert.AppendLine(" , TipoRpg_Rpd ")
                sqlInsert.AppendLine(" , Obra_Rpd ")
                sqlInsert.AppendLine(" , NumVend_Rpd ")
                sqlInsert.AppendLine(" , NumParc_Rpd ")
                sqlInsert.AppendLine(" , NumParcGer_Rpd ")
                sqlInsert.AppendLine(" , Tipo_Rpd ")
                sqlInsert.AppendLine(" , ParcType_Rpd ")
                sqlInsert.AppendLine(" , PercentValor_Rpd ")
                sqlInsert.AppendLine(" , PercentPrinc_Rpd ")
                sqlInsert.AppendLine(" , PercentCorr_Rpd ")
                sqlInsert.AppendLine(" , PercentJurComp_Rpd ")
                sqlInsert.AppendLine(" , PercentJurAtr_Rpd ")
                sqlInsert.AppendLine(" , PercentMultaAtr_Rpd ")
                sqlInsert.AppendLine(" , PercentAcres_Rpd ")
                sqlInsert.AppendLine(" , PercentDesc_Rpd ")
                sqlInsert.AppendLine(" , PercentCorrAtr_Rpd ")
                sqlInsert.AppendLine(" , PercentDescAntec_Rpd ")
                sqlInsert.AppendLine(" , PercentJurCompEmb_Rpd ")
                sqlInsert.AppendLine(" , PercentCorrEmb_Rpd ")
                sqlInsert.AppendLine(" , PercentTaxaBol_Rpd ")
                sqlInsert.AppendLine(" , PercentDescontoCusta_Rpd ")
                sqlInsert.AppendLine(" , PercentDescontoImposto_Rpd ")
                sqlInsert.AppendLine(" , PercentDescontoCondicional_rpd ")
                sqlInsert.AppendLine(" , ValorPrincipalPrice_rpd ")
                sqlInsert.AppendLine(" , ValorJurosPrice_rpd ")
                sqlInsert.AppendLine(" , HistLancRec_Rpd ")
                sqlInsert.AppendLine(" , Cap_Rpd ")
                sqlInsert.AppendLine(" , CapAcrescimo_Rpd ")
                sqlInsert.AppendLine(" , CapCorrecao_Rpd ")
                sqlInsert.AppendLine(" , CapCorrecaoAtr_Rpd ")
                sqlInsert.AppendLine(" , CapDesconto_Rpd ")
                sqlInsert.AppendLine(" , CapDescontoAntec_Rpd ")
                sqlInsert.AppendLine(" , CapDescontoCondicional_rpd ")
                sqlInsert.AppendLine(" , CapDescontoCusta_Rpd ")
                sqlInsert.AppendLine(" , CapJuros_Rpd ")
                sqlInsert.AppendLine(" , CapJurosAtr_Rpd ")
                sqlInsert.AppendLine(" , CapMulta_Rpd ")
                sqlInsert.AppendLine(" , CapRepasse_Rpd ")
                sqlInsert.AppendLine(" , CapTaxaBol_Rpd ")
                sqlInsert.AppendLine(" , ObraFiscal_Rpd ")
                sqlInsert.AppendLine(" , DataContabil_Rpd ")
                sqlInsert.AppendLine(" , NumMdr_Rpd ")
                sqlInsert.AppendLine(" ) ")
                sqlInsert.AppendLine("VALUES ")
                sqlInsert.AppendLine(" ( ")
                ' The first ten values identify the company, payment, obra, sale and instalment.
                sqlInsert.AppendFormat("    {0}  ", empresa)
                sqlInsert.AppendFormat(" ,  {0}  ", Me.Contador)
                sqlInsert.AppendFormat(" ,  {0}  ", Me.Numero)
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(Me.Tipo))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(obra))
                sqlInsert.AppendFormat(" ,  {0}  ", numeroVenda)
                ' Instalment numbers and types come from the parcela argument, not from this
                ' object.
                sqlInsert.AppendFormat(" ,  {0}  ", parcela.NumeroParcela)
                sqlInsert.AppendFormat(" ,  {0}  ", parcela.NumeroParcelaGeral)
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.TipoParcela))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.TipoRecebimento))
                ' PercentValor_Rpd gets the rounded net Valor. The other columns get each
                ' component unrounded, as set.
                sqlInsert.AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
                ' From here each component has its own column, in the order of the column list:
                ' principal, correção, juros, juros de atraso, multa, acréscimo, desconto,
                ' correção por atraso, antecipação, juros embutido, correção embutida, taxa de
                ' boleto, custas, imposto, condicional and the two Price values.
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoPrincipal.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDeCorrecao.ToString.Replace(",", "."))
                ' Example: under a culture with a comma decimal mark, 12.5 prints as 12,5 and the
                ' Replace writes it as 12.5.
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoJuros.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoJurosAtraso.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDaMultaPorAtraso.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoAcrescimo.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoDesconto.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDaCorrecaoPorAtraso.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoDescontoPorAntecipacao.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoJurosEmbutido.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDeCorrecaoEmbutido.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDaTaxaBoleto.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoDescontoDeCustas.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoDescontoDeImposto.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoDescontoCondicional.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoPrincipalPrice.ToString.Replace(",", "."))
                sqlInsert.AppendFormat(" ,  {0} ", Me.ValorPercentualDoJurosPrice.ToString.Replace(",", "."))
                ' HistoricoContabil is again the parameter. Empty or Nothing gives NULL.
                If HistoricoContabil Is Nothing OrElse String.IsNullOrEmpty(HistoricoContabil) Then
                    ' An explicit NULL keeps the column count at 45 when no history is given.
                    sqlInsert.AppendLine(" , NULL ")
                Else
                    sqlInsert.AppendFormat(" , '{0}' ", TextoSql(HistoricoContabil))
                End If
                ' The 13 CAP values come from the parcela's Cap properties in column order,
                ' starting with CapPrincipal for Cap_Rpd. A Nothing code becomes an empty literal.
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapPrincipal))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapAcrescimo))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapCorrecao))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapCorrecaoAtraso))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapDesconto))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapDescontoAntecipacao))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapDescontoCondicional))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapDescontoCusta))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapJuros))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapJurosAtraso))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapMulta))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapRepasse))
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(parcela.CapTaxaBoleto))
                ' ObraFiscal_Rpd receives the obra code itself. The fiscal code looked up for card
                ' payments is used only in EntSaiEmpAplic.
                sqlInsert.AppendFormat(" , '{0}' ", TextoSql(obra))
                ' DataContabil_Rpd is the deposit date, so it is NULL for payments not deposited.
                If Not Me.DataDeposito.HasValue Or Me.DataDeposito.Equals(New DateTime(0)) Then
                    ' Without a deposit date the accounting date stays NULL.
                    sqlInsert.AppendLine(" , NULL")
                Else
                    sqlInsert.AppendFormat(" , '{0}' ", Me.DataDeposito.Value.ToString("MM/dd/yyyy"))
                End If
                ' NumMdr_Rpd comes from MeioDeRecebimentoUtilizado for this Tipo, with the boleto
                ' and digital intermediary flags both False.
                sqlInsert.AppendFormat(" ,  {0}  ", gerRecebimento.MeioDeRecebimentoUtilizado(Me.Tipo, New Vendas.DTOs.Recebimento.DTOAssistenteRecebimento With {.EhRecebimentoDeBoleto = False, .EhRecebimentoIntermediarioDigital = False}))
                ' Closes the breakdown row, the last statement of the batch.
                sqlInsert.AppendLine(" ); ")

                ' The builder always holds at least the RecebePgto and RecebePgtoDiv rows, with
                ' the deposit, statement, ledger and card rows only when their conditions held.
                Return sqlInsert

            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its stack trace.
                ' Properties already assigned above, such as the generated numbers, keep their new
                ' values.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs every check and collects all messages instead of stopping at the first failure.
        ''' Each failing check adds a message and sets the result to False, so True means no message
        ''' was added. Several checks reach the database through the validation helpers.
        ''' </summary>
        Public Function EstaValido(empresa As Short, dataDaVenda As Date, historicoContabilObrigatorio As Boolean, dominioCap As List(Of String), obra As String, codigoCliente As Int32, vendaDeProposta As Boolean) As Boolean

            ' val handles database lookups, sign and date checks, while valGe handles ranges,
            ' decimal places and lengths.
            Dim val As New ValidacoesDaVenda
            Dim valGe As New ValidacoesGerais
            ' esta starts True and is only ever set to False, so the order of checks changes the
            ' order of messages but not the result.
            Dim esta As Boolean = True
            Dim msgTpControle As String = String.Empty
            ' fec answers closed-period questions, and each answer is put in r with Sucesso and
            ' Mensagem.
            Dim fec As New Comp.GerFechamFiscal
            Dim r As New Comp.ResultadoExecucao


            Try
                ' A new list replaces the old one, so messages from an earlier call are dropped. A
                ' reference to Inconsistencias taken before this call still points to the old
                ' list.
                _inconsistencias = New List(Of String)


                ' Deposited payments need bank, agency, account and date, and may be conciliated.
                ' Payments not deposited must leave all of these empty and cannot be conciliated.
                ' RetornaInsertRecebimento relies on this split when it decides whether to write
                ' the Depositos and Extrato rows.
                If Me.Depositado.Equals(Enumeradores.EnumeradoresVenda.SimNao.Sim) Then
                    ' Range is checked first, then presence and sign. A bank code of 0 or less
                    ' counts as missing, and only a positive code is looked up.
                    If Me.BancoDeposito.HasValue AndAlso valGe.EstaNoIntervaloSmallInt(Me.BancoDeposito.Value) = False Then
                        esta = False
                        Me._inconsistencias.Add("         - O código do banco de depósito inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    Else
                        ' Example: a bank of 0 or -3 gets the required message, and only a
                        ' positive code goes on to the lookup.
                        If IsNothing(Me.BancoDeposito) = True OrElse Not Me.BancoDeposito > 0 Then
                            esta = False
                            Me._inconsistencias.Add("         - Para recebimento depositado o banco de depósito é obrigatório.")
                        Else
                            ' Reached only for a positive code already inside the smallint range.
                            If val.ExisteBanco(Me.BancoDeposito.Value) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O banco de depósito informado [" & Me.BancoDeposito & "] não está cadastrado no sistema.")
                            End If
                        End If
                    End If


                    ' A missing agency or account skips the account lookup, and with it the
                    ' deposit date's closed-period check.
                    If String.IsNullOrEmpty(Me.AgenciaDeposito) OrElse String.IsNullOrEmpty(Me.ContaDeposito) Then
                        esta = False
                        Me._inconsistencias.Add("         - Para recebimento depositado a agência e a conta de depósito são obrigatórios.")
                    ElseIf Me.BancoDeposito.HasValue Then
                        ' ContaCorrenteExiste gets company, bank and account, but not the agency;
                        ' the agency only has to be filled.
                        If val.ContaCorrenteExiste(empresa, Me.BancoDeposito.Value, Me.ContaDeposito) Then
                            ' The closed-period check runs only when the deposit date is filled. A
                            ' missing date is reported separately below.
                            If val.PreencheuData(Me.DataDeposito) Then
                                ' The message from r is appended as returned.
                                r = fec.FechouCaixaContabil(Me.DataDeposito.Value, 5, empresa, Me.DataDeposito.Value, 0, Me.BancoDeposito.Value, Me.ContaDeposito, True)
                                ' r is reused for the conciliation check below, so this result
                                ' matters only for the message here.
                                If Not r.Sucesso Then
                                    esta = False
                                    Me._inconsistencias.Add("         - A data [" & Me.DataDeposito & "] de depósito informada não pode ser utilizada. " & r.Mensagem)
                                End If
                            End If
                        Else
                            esta = False
                            Me._inconsistencias.Add("         - A agência e a conta de depósito informado [" & Me.AgenciaDeposito & "/" & Me.ContaDeposito & "] não estão cadastrados no sistema.")
                        End If
                    End If
                    ' The history rule lives inside the deposited branch, so a payment not
                    ' deposited never needs a history.
                    If historicoContabilObrigatorio Then
                        If String.IsNullOrEmpty(Me.HistoricoContabil) Then
                            esta = False
                            Me._inconsistencias.Add("         - O histórico contábil do recebimento depositado é obrigatório.")
                        Else
                            ' Example: a 501-character history adds a message that quotes the
                            ' count 501.
                            If Me.HistoricoContabil.Length > 500 Then
                                esta = False
                                Me._inconsistencias.Add("         - Foi digitado " & Me.HistoricoContabil.Length & " caracteres. O limite máximo de caracteres para o histórico contábil do imposto na parcela é 500.")
                            End If
                        End If
                    End If
                    ' A missing deposit date gets its own message here, whatever happened with the
                    ' account checks above.
                    If val.PreencheuData(Me.DataDeposito) = False Then
                        esta = False
                        Me._inconsistencias.Add("         - Para recebimento depositado a data de depósito é obrigatório.")
                    End If
                    ' Conciliation is checked only inside the deposited branch; the other branch
                    ' simply refuses Sim.
                    If Me.Conciliado.Equals(Enumeradores.EnumeradoresVenda.SimNao.Sim) Then
                        If val.PreencheuData(Me.DataConciliacao) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - Para recebimento conciliado a data de conciliação é obrigatória.")
                        Else
                            ' The conciliation date may equal the deposit date but not be earlier,
                            ' compared by day. Only then is its period checked for closing.
                            If Me.DataDeposito.HasValue AndAlso val.DataReferenciaMaiorIgualQueParametro(Me.DataDeposito.Value, Me.DataConciliacao.Value, DateInterval.Day) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - A data [" & Me.DataConciliacao & "] de conciliação é menor que a data de depósito [" & Me.DataDeposito & "].")
                            ElseIf Me.BancoDeposito.HasValue Then
                                ' The conciliation period check needs a deposit bank, because
                                ' FechouCaixaContabil takes bank and account.
                                r = fec.FechouCaixaContabil(Me.DataConciliacao.Value, 5, empresa, Me.DataConciliacao.Value, 0, Me.BancoDeposito.Value, Me.ContaDeposito, True)
                                If Not r.Sucesso Then
                                    esta = False
                                    Me._inconsistencias.Add("         - A data [" & Me.DataConciliacao & "] de conciliação informada não pode ser utilizada. " & r.Mensagem)
                                End If
                            End If

                        End If
                    Else
                        ' A conciliation date while Conciliado is not Sim is refused, so the two
                        ' fields stay in step.
                        If val.PreencheuData(Me.DataConciliacao) = True Then
                            esta = False
                            Me._inconsistencias.Add("         - Para recebimento não conciliado a data de conciliação deve ficar vazia.")
                        End If
                    End If

                    ' The category is optional and is checked only when filled.
                    If Not String.IsNullOrEmpty(Me.CategControleFinancDeposito) Then
                        ' Only a filled category is looked up.
                        If Not val.CodigoCategoriaMovimentacaoFinanceiraExiste(Me.CategControleFinancDeposito) Then
                            esta = False
                            Me._inconsistencias.Add("         " + String.Format("- A categoria de movimentação financeira {0} não existe ou está inativa.", CategControleFinancDeposito))
                        End If
                    End If

                Else
                    ' For a payment not deposited, every deposit field must be empty, so the NULLs
                    ' that RetornaInsertRecebimento writes for them match the object.
                    If Me.BancoDeposito.HasValue Then
                        esta = False
                        Me._inconsistencias.Add("         - Para recebimento não depositado o banco de depósito deve ficar vazio.")
                    End If
                    ' Either field filled adds one message naming both.
                    If Not String.IsNullOrEmpty(Me.AgenciaDeposito) OrElse Not String.IsNullOrEmpty(Me.ContaDeposito) Then
                        esta = False
                        Me._inconsistencias.Add("         - Para recebimento não depositado a agência e a conta de depósito devem ficar vazias.")
                    End If
                    If val.PreencheuData(Me.DataDeposito) Then
                        esta = False
                        Me._inconsistencias.Add("         - Para recebimento não depositado a data de depósito deve ficar vazia.")
                    End If
                    ' A conciliated but not deposited payment is refused here, which keeps the
                    ' Extrato row from being written without a deposit row.
                    If Me.Conciliado.Equals(Enumeradores.EnumeradoresVenda.SimNao.Sim) Then
                        esta = False
                        Me._inconsistencias.Add("         - Para um recebimento estar conciliado, deve estar primeiro depositado.")
                    End If
                End If

                ' An invalid Tipo adds its message but does not stop the checks that follow.
                If Not val.TipoRecebimentoValido(Me.Tipo) Then
                    esta = False
                    Me._inconsistencias.Add("         - O tipo do recebimento [" & Me.Tipo & "] não é válido .")
                End If

                ' An unset receipt date may be empty or New DateTime(0). Either one skips or fails
                ' the comparison and gets the "required" message instead of the "earlier than the
                ' sale" message. The receipt may fall on the sale day itself.
                If Not Me.Data.HasValue OrElse val.DataReferenciaMaiorIgualQueParametro(dataDaVenda, Me.Data.Value, DateInterval.Day) = False Then
                    ' esta is cleared once for either failure, and the inner test picks the
                    ' message.
                    esta = False
                    ' Example: an empty Data gives the required message, and a Data one day before
                    ' dataDaVenda gives the earlier-than-sale message.
                    If Not Me.Data.HasValue OrElse Me.Data = New DateTime(0) Then
                        Me._inconsistencias.Add("         - É obrigatório o preenchimento da data de recebimento para parcelas recebidas.")
                    Else
                        Me._inconsistencias.Add("         - A data [" & Me.Data & "] do recebimento é menor que a data da venda [" & dataDaVenda & "].")
                    End If
                End If


                ' Each amount component gets up to three checks: range, non-negative, and at most
                ' 2 decimals. A failing value can add several messages.
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoPrincipal) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do principal da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                ' A negative principal adds the sign message on top of any range or decimal
                ' message.
                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoPrincipal) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do principal da parcela não pode ser negativo.")
                End If

                ' The decimal limit is 2 for every amount in this method.
                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoPrincipal, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do principal da parcela deve ter apenas 2 casas decimais.")
                End If

                ' No sign check is made for correção, correção embutida, juros or juros embutido,
                ' so negative values of these pass.
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDeCorrecao) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual de correção da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDeCorrecao, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual de correção da parcela deve ter apenas 2 casas decimais.")
                End If
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDeCorrecaoEmbutido) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual de correção embutida da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDeCorrecaoEmbutido, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual de correção embutida da parcela deve ter apenas 2 casas decimais.")
                End If

                ' Correção por atraso gets range and decimal checks but no separate sign check.
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDaCorrecaoPorAtraso) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual de correção por atraso da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDaCorrecaoPorAtraso, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual de correção por atraso da parcela não pode ser negativo.")
                End If

                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoJuros) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do juros compensatório da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoJuros, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do juros compensatório da parcela deve ter apenas 2 casas decimais.")
                End If
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoJurosEmbutido) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do juros compensatório embutido da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoJurosEmbutido, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do juros compensatório embutido da parcela deve ter apenas 2 casas decimais.")
                End If

                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoJurosAtraso) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do juros de atraso da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                ' Juros de atraso, multa, acréscimo, the four discounts, antecipação and taxa de
                ' boleto all take the same three checks in the same order.
                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoJurosAtraso) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do juros de atraso da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoJurosAtraso, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do juros de atraso da parcela deve ter apenas 2 casas decimais.")
                End If

                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDaMultaPorAtraso) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual da multa por atraso da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDaMultaPorAtraso) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual da multa por atraso da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDaMultaPorAtraso, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual da multa por atraso da parcela deve ter apenas 2 casas decimais.")
                End If

                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoAcrescimo) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do acréscimo da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoAcrescimo) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do acréscimo da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoAcrescimo, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do acréscimo da parcela deve ter apenas 2 casas decimais.")
                End If

                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoDesconto) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoDesconto) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoDesconto, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto da parcela deve ter apenas 2 casas decimais.")
                End If

                ' Antecipação is checked even though Valor leaves it out.
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoDescontoPorAntecipacao) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto por antecipação da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoDescontoPorAntecipacao) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto por antecipação da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoDescontoPorAntecipacao, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto por antecipação da parcela deve ter apenas 2 casas decimais.")
                End If

                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoDescontoDeCustas) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto de custas da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoDescontoDeCustas) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto de custas da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoDescontoDeCustas, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto de custas da parcela deve ter apenas 2 casas decimais.")
                End If

                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoDescontoDeImposto) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto de imposto da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoDescontoDeImposto) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto de imposto da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoDescontoDeImposto, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto de imposto da parcela deve ter apenas 2 casas decimais.")
                End If
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDoDescontoCondicional) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto condicional da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDoDescontoCondicional) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto condicional da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDoDescontoCondicional, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual do desconto condicional da parcela deve ter apenas 2 casas decimais.")
                End If

                ' Taxa de boleto is the last amount checked before the card-only rules.
                If valGe.EstaNoIntervaloDeValores(Me.ValorPercentualDaTaxaBoleto) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual da taxa de boleto da parcela, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If val.ValorMaiorOuIgualZero(Me.ValorPercentualDaTaxaBoleto) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual da taxa de boleto da parcela não pode ser negativo.")
                End If

                If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorPercentualDaTaxaBoleto, 2) = False Then
                    esta = False
                    Me._inconsistencias.Add("         - O valor referente ao percentual da taxa de boleto da parcela deve ter apenas 2 casas decimais.")
                End If

                ' Card-only checks. Tipo must not be Nothing, because Equals is called on it.
                If Tipo.Equals("T") Then
                    ' An empty or Nothing NSU skips the length check and the reuse checks.
                    If String.IsNullOrEmpty(Me.NSU) Then
                        esta = False
                        Me._inconsistencias.Add("         - O NSU é obrigatório para recebimento com cartão.")
                    Else
                        ' 15 is the length limit used for the NSU, the authorization code, the
                        ' sales summary number, the nature and the CAP.
                        If valGe.TestarQuantidadeDeCaracteres(Me.NSU, 15) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - O NSU [" & Me.NSU & "] do recebimento por cartão está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                        Else
                            ' A reused NSU is rejected only when three things hold: it is already
                            ' registered, it is repeated in a proposal, and this sale does not
                            ' come from a proposal. The company/client, modality and
                            ' instalment-count checks run only inside that case, so they add their
                            ' messages on top of the first one. When vendaDeProposta is True, none
                            ' of these checks fire.
                            If val.NSUEstaCadastrado(Me.NSU) AndAlso val.VerificaNSURepetidoNaProposta(Me.NSU) AndAlso Not vendaDeProposta Then
                                esta = False
                                Me._inconsistencias.Add("         - O NSU [" & Me.NSU & "] do recebimento por cartão informado não pode ser utilizado porque já está vinculado a um recebimento de proposta!")

                                ' These three run only after the reuse message, and each adds its
                                ' own message.
                                If Not val.ValidaSeEmpresaeClienteSaoIguais(Me.NSU, empresa, codigoCliente) Then
                                    esta = False
                                    Me._inconsistencias.Add("         - O NSU [" & Me.NSU & "] do recebimento por cartão informado não pode ser utilizado, só é permitido vincular NSU a mais de um recebimento desde que a empresa e o cliente sejam iguais!")
                                End If

                                If Not val.ValidaSeNSUTemVinculoComModalidade(Me.NSU, Me.Modalidade) Then
                                    esta = False
                                    Me._inconsistencias.Add("         - Não é permitido vincular o NSU [" & Me.NSU & "] devido já está vinculado a outra modalidade!")
                                End If

                                If Not val.ValidaSeNSUTemMesmaQtdParcelas(Me.NSU, Me.TotalParcelas) Then
                                    esta = False
                                    Me._inconsistencias.Add("         - Já existe um NSU [" & Me.NSU & "] vinculado a um recebimento. Por favor, informar a mesma quantidade de parcelas!")
                                End If
                            End If
                        End If
                    End If

                    If IsNothing(Me.NumeroTerminal) OrElse Me.Numero <= Int32.MinValue Then
                        esta = False
                        Me._inconsistencias.Add("         - O número do terminal é obrigatório para recebimento com cartão.")
                    Else
                        If valGe.EstaNoIntervaloInt(Me.NumeroTerminal) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - O número do terminal está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                        Else
                            ' CType unwraps the Nullable; it has a value here because the Nothing
                            ' test above did not fire.
                            If val.ExisteTerminalPagamentoParaEmpresa(CType(Me.NumeroTerminal, Integer), empresa) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O número do terminal informado [" & Me.NumeroTerminal & "] não está cadastrado para a empresa [" & empresa & "].")
                            Else
                                ' For card payments, ChequeBanco, ChequeAgencia and ChequeConta
                                ' hold the account tied to the terminal. RetornaInsertRecebimento
                                ' writes them as the card and ledger bank and account.
                                If val.BancoAgenciaContaIgualDoTerminalDePagamento(Me.NumeroTerminal, empresa, Me.ChequeBanco, Me.ChequeAgencia, Me.ChequeConta) = False Then
                                    ' Bank, agency and account are checked as a whole, and a
                                    ' mismatch reports all three with the terminal.
                                    esta = False
                                    Me._inconsistencias.Add("         - O banco/agência/conta [" & Me.ChequeBanco & "/" & Me.ChequeAgencia & "/" & Me.ChequeConta & "] do recebimento por cartão não estão vinculados ao terminal de pagamento [" & Me.NumeroTerminal & "].")
                                End If
                            End If
                        End If
                    End If

                    ' An empty authorization code skips the length check.
                    If String.IsNullOrEmpty(Me.CodigoAutorizacao) Then
                        esta = False
                        Me._inconsistencias.Add("         - O código de autorização é obrigatório para recebimento com cartão.")
                    Else
                        If valGe.TestarQuantidadeDeCaracteres(Me.CodigoAutorizacao, 15) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - O código de autorização [" & Me.CodigoAutorizacao & "] do recebimento por cartão está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                        End If
                    End If

                    ' The card fee is optional. When given, it must be in range, non-negative and
                    ' have 2 decimals, and it must pass the comparison against the net Valor.
                    If Not IsNothing(Me.ValorTaxaCartao) Then
                        ' Each fee check stands alone, so a fee that fails several of them adds
                        ' several messages.
                        If valGe.EstaNoIntervaloDeValores(Me.ValorTaxaCartao.Value) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - O valor referente a taxa do cartão, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                        End If
                        If val.ValorMaiorOuIgualZero(Me.ValorTaxaCartao.Value) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - O valor referente a taxa do cartão não pode ser negativo.")
                        End If
                        If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorTaxaCartao.Value, 2) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - O valor referente a taxa do cartão deve ter apenas 2 casas decimais.")
                        End If
                        ' Valor here is the rounded net amount computed now from the components.
                        If val.ValorRefenciaMaiorQueValorParametro(Me.Valor, Me.ValorTaxaCartao.Value) = False Then
                            esta = False
                            Me._inconsistencias.Add("- O valor referente a taxa do cartão não pode ser maior que o valor do recebimento.")
                        End If
                    End If

                    ' Runs for every card payment, whatever the NSU and terminal results were.
                    If val.TipoModalidadeCartaoValido(Me.Modalidade) = False Then
                        esta = False
                        Me._inconsistencias.Add("         - A modalidade [" & Me.Modalidade & "] do recebimento por cartão não é válida.")
                    End If

                    ' A filled sales summary number longer than allowed adds a message; an empty
                    ' one passes.
                    If Not String.IsNullOrEmpty(Me.NumeroResumoVendas) AndAlso Not valGe.TestarQuantidadeDeCaracteres(Me.NumeroResumoVendas, 15) Then
                        esta = False
                        Me._inconsistencias.Add("         - O número do resumo de vendas [" & Me.NumeroResumoVendas & "] do recebimento por cartão está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    ' The card-fee ledger checks run only when
                    ' PreencheuControleFinanceiroTaxaCartao returns True for these fields. Once
                    ' inside, date, user, value, nature, CAP, planning month and registration date
                    ' are all required. The document number is optional, and the history is
                    ' required only when historicoContabilObrigatorio is True.
                    If val.PreencheuControleFinanceiroTaxaCartao(Me.DataEntradaSaida, Me.UsuarioEntradaSaida, Me.ValorEntradaSaida, Me.NaturezaEntradaSaida, Me.CapEntradaSaida, Me.MesPlEntradaSaida, Me.HistoricoLancamentoEntradaSaida, Me.DataCadastroEntradaSaida, Me.NumeroDocumentoEntradaSaida) Then
                        If val.PreencheuData(Me.DataEntradaSaida) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - A data do controle financeiro da taxa do cartão é obrigatória.")
                        Else
                            ' Compared by day, so the ledger date may equal the receipt date.
                            If val.DataReferenciaMaiorIgualQueParametro(Me.Data.Value, Me.DataEntradaSaida.Value, DateInterval.Day) = False Then
                                ' Example: a receipt and a ledger entry on the same day pass,
                                ' while a ledger date one day before the receipt fails.
                                esta = False
                                Me._inconsistencias.Add("         - A data do controle financeiro da taxa de cartão não pode ser anterior à data do recebimento.")
                            Else
                                ' A closed daily cash for the company on that date blocks the
                                ' ledger entry.
                                If val.CaixaContabilEstaFechado(Me.DataEntradaSaida.Value, empresa) = True Then
                                    esta = False
                                    Me._inconsistencias.Add("         - A empresa [" & empresa & "] possui fechamento de caixa (diário) no dia " & Format(Me.DataEntradaSaida, "dd/MM/yyyy") & ".")
                                End If
                            End If
                        End If

                        ' Required once the ledger group is filled, whatever the other ledger
                        ' fields hold.
                        If String.IsNullOrEmpty(Me.UsuarioEntradaSaida) Then
                            esta = False
                            Me._inconsistencias.Add("         - O usuário de cadastro do controle financeiro da taxa de cartão é obrigatório.")
                        End If

                        ' An empty ledger value skips every value check, including the equality
                        ' with the card fee.
                        If IsNothing(Me.ValorEntradaSaida) Then
                            esta = False
                            Me._inconsistencias.Add("         - O valor do controle financeiro da taxa de cartão é obrigatório.")
                        Else
                            If valGe.EstaNoIntervaloDeValores(Me.ValorEntradaSaida.Value) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O valor referente ao controle financeiro da taxa de cartão, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                            End If
                            ' Unlike the card fee, the ledger value must be strictly positive.
                            If val.ValorMaiorQueZero(Me.ValorEntradaSaida.Value) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O valor referente ao controle financeiro da taxa de cartão não pode ser negativo ou estar zerado.")
                            End If
                            If valGe.ValidarQuantidadeDeCasasDecimais(Me.ValorEntradaSaida.Value, 2) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O valor referente ao controle financeiro da taxa do cartão deve ter apenas 2 casas decimais.")
                            End If
                            ' The ledger value must equal the card fee. So the fee, optional
                            ' elsewhere, is required here, and the EntSaiEmpAplic amount always
                            ' matches the fee written to RecebePgtoCartao.
                            If IsNothing(Me.ValorTaxaCartao) Then
                                ' A ledger value with no card fee is refused, so the fee is
                                ' required only when a ledger entry is given.
                                esta = False
                                Me._inconsistencias.Add("         - O valor referente a taxa do cartão é obrigatória ao gerar o controle financeiro.")
                            ElseIf Not val.ValorReferenciaIgualValorParametro(Me.ValorTaxaCartao.Value, Me.ValorEntradaSaida.Value) Then
                                esta = False
                                Me._inconsistencias.Add("         - O valor referente ao controle financeiro da taxa do cartão não pode ser diferente do valor da taxa do cartão.")
                            End If
                        End If
                        ' The nature code is required once the ledger group is filled.
                        If String.IsNullOrEmpty(Me.NaturezaEntradaSaida) Then
                            esta = False
                            Me._inconsistencias.Add("         - O código da natureza referente ao controle financeiro da taxa do cartão é obrigatório.")
                        Else
                            ' Length is checked before the category lookup, so an overlong code
                            ' gets only the length message.
                            If valGe.TestarQuantidadeDeCaracteres(Me.NaturezaEntradaSaida, 15) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O código da natureza [" & Me.NaturezaEntradaSaida & "] referente ao controle financeiro da taxa do cartão está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema")
                            ElseIf val.CodigoCategoriaControleFinanceiroExiste(Me.NaturezaEntradaSaida) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O código da natureza [" & Me.NaturezaEntradaSaida & "] referente ao controle financeiro da taxa do cartão não está cadastrado ou não está ativo.")
                            End If
                        End If
                        If String.IsNullOrEmpty(Me.CapEntradaSaida) Then
                            esta = False
                            Me._inconsistencias.Add("         - O código do CAP referente ao controle financeiro da taxa do cartão é obrigatório.")
                        Else
                            ' Length comes first here as well, and ExisteCap runs only for a code
                            ' of acceptable length.
                            If valGe.TestarQuantidadeDeCaracteres(Me.CapEntradaSaida, 15) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - O código do CAP [" & Me.CapEntradaSaida & "] referente ao controle financeiro da taxa do cartão está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                            ElseIf val.ExisteCap(Me.CapEntradaSaida, dominioCap) = False Then
                                esta = False
                                Me._inconsistencias.Add("    - O código do CAP [" & Me.CapEntradaSaida & "] referente ao controle financeiro da taxa do cartão não está cadastrado.")
                            End If
                        End If

                        ' A missing planning month skips both the month comparison and the
                        ' obra-period check.
                        If val.PreencheuData(Me.MesPlEntradaSaida) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - A data do mês de planejamento do controle financeiro da taxa do cartão é obrigatória.")
                        Else
                            ' Compared by month, so any day in the receipt's month or later is
                            ' accepted. RetornaInsertRecebimento stores day 01 of this month.
                            If val.DataReferenciaMaiorIgualQueParametro(Me.Data.Value, Me.MesPlEntradaSaida.Value, DateInterval.Month) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - A data do mês de planejamento do controle financeiro da taxa do cartão não pode ser anterior à data do recebimento.")
                            Else
                                ' Only a planning month not earlier than the receipt month is
                                ' checked against the obra's period.
                                If val.MesPlanejamentoDentroDoPeriodoDaObra(empresa, obra, Me.MesPlEntradaSaida.Value) = False Then
                                    esta = False
                                    Me._inconsistencias.Add("         - O data do mês de planejamento " & Format(Me.MesPlEntradaSaida, "MM/yyyy") & "do controle financeiro referente a taxa do cartão está fora do período da obra.")
                                End If
                            End If
                        End If

                        ' The document number is optional, with a 50-character check.
                        If Not String.IsNullOrEmpty(Me.NumeroDocumentoEntradaSaida) AndAlso Not valGe.TestarQuantidadeDeCaracteres(Me.NumeroDocumentoEntradaSaida, 50) Then
                            ' The document number allows 50 characters, more than the 15 allowed
                            ' for the other ledger codes.
                            esta = False
                            Me._inconsistencias.Add("         - O número do documento [" & Me.NumeroDocumentoEntradaSaida & "] referente ao controle financeiro da taxa do cartão está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                        End If

                        ' The ledger history follows the same historicoContabilObrigatorio switch
                        ' as the deposit history.
                        If historicoContabilObrigatorio Then
                            If String.IsNullOrEmpty(Me.HistoricoLancamentoEntradaSaida) Then
                                esta = False
                                Me._inconsistencias.Add("         - O histórico do lançamento contábil referente ao controle financeiro da taxa do cartão é obrigatório.")
                            Else
                                If valGe.TestarQuantidadeDeCaracteres(Me.HistoricoLancamentoEntradaSaida, 500) = False Then
                                    esta = False
                                    Me._inconsistencias.Add("         - O histórico do lançamento contábil referente ao controle financeiro da taxa do cartão está inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema")
                                End If
                            End If
                        End If

                        ' A missing ledger registration date skips its comparison with the receipt
                        ' date.
                        If val.PreencheuData(Me.DataCadastroEntradaSaida) = False Then
                            esta = False
                            Me._inconsistencias.Add("         - A data de cadastro do controle financeiro da taxa do cartão é obrigatória.")
                        Else
                            If val.DataReferenciaMaiorIgualQueParametro(Me.Data.Value, Me.DataCadastroEntradaSaida.Value, DateInterval.Day) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - A data de cadastro do controle financeiro da taxa do cartão não pode ser anterior à data do recebimento.")
                            End If
                        End If

                        ' The disbursement check needs both the ledger date and the ledger value,
                        ' and it runs even if earlier ledger checks failed.
                        If val.PreencheuData(Me.DataEntradaSaida) Then
                            If Me.ValorEntradaSaida.HasValue Then
                                ' msgTpControle is filled by the call, and its text becomes the
                                ' message. The authority check below reuses the same variable.
                                If val.ObraPossuiDesembolsoParaControleDeSaida(empresa, obra, Me.DataEntradaSaida, Me.ValorEntradaSaida, msgTpControle) = False Then
                                    esta = False
                                    Me._inconsistencias.Add("         - " & msgTpControle)
                                End If
                            End If
                        End If

                        ' The authority check needs a fee and a user, and runs even when the fee
                        ' differs from the ledger value.
                        If Me.ValorTaxaCartao.HasValue AndAlso Not String.IsNullOrEmpty(Me.UsuarioEntradaSaida) Then
                            ' The user's authority limit is checked against the card fee; this is
                            ' the same amount as ValorEntradaSaida when the checks above pass.
                            If val.UsuarioPossuiAlcadaValida(empresa, obra, Me.ValorTaxaCartao, Me.UsuarioEntradaSaida, msgTpControle) = False Then
                                esta = False
                                Me._inconsistencias.Add("         - " & msgTpControle)
                            End If
                        End If
                    End If
                End If

                ' True only if no check set esta to False, which also means no message was added
                ' during this call.
                Return esta

            Catch ex As Exception
                ' Messages gathered before an exception stay in the new list, which
                ' Inconsistencias now returns.
                Throw
            End Try
        End Function

#Region "Propriedades XML"
        ''' <summary>
        ''' These XxxSpecified properties are XmlIgnore so they are not serialized themselves.
        ''' Inconsistencias is never written to XML.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                ' Returning False keeps the message list out of the written XML.
                Return False
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DataConciliacaoSpecified() As Boolean
            Get
                ' A date is written only when it has a value; an empty one is left out instead of
                ' becoming an empty element.
                Return Me.DataConciliacao.HasValue
            End Get
        End Property
        <XmlIgnore()>
        Public ReadOnly Property DataDevolucaoSpecified() As Boolean
            Get
                ' The return date is written only when set.
                Return Me.DataDevolucao.HasValue
            End Get
        End Property
        <XmlIgnore()>
        Public ReadOnly Property NumeroDepositoSpecified() As Boolean
            Get
                ' NumeroDeposito is never written to XML, though RetornaInsertRecebimento
                ' generates it.
                Return False
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DataDepositoSpecified() As Boolean
            Get
                ' The deposit date is written only when set.
                Return Me.DataDeposito.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property BancoDepositoSpecified() As Boolean
            Get
                ' Bank codes of 0 or less are omitted, the same rule EstaValido uses for a missing
                ' bank.
                If IsNothing(Me.BancoDeposito) = True OrElse Not Me.BancoDeposito > 0 Then
                    ' Example: 0 or -1 leaves the element out, while 1 writes it.
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property AgenciaDepositoSpecified() As Boolean
            Get
                ' Both an empty and a Nothing agency are left out.
                Return Not String.IsNullOrEmpty(Me.AgenciaDeposito)
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property ContaDepositoSpecified() As Boolean
            Get
                ' Both an empty and a Nothing account are left out.
                Return Not String.IsNullOrEmpty(Me.ContaDeposito)
            End Get
        End Property

        ''' <summary>
        ''' Example: a ChequeBanco of 0 leaves the element out, and after reading XML it is 0 again.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property ChequeBancoSpecified() As Boolean
            Get
                ' A ChequeBanco of 0, the unset default, is omitted.
                Return CInt(Me.ChequeBanco) <> 0
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property ChequeAgenciaSpecified() As Boolean
            Get
                ' Only Nothing is omitted; an empty agency is still written. This matches
                ' RetornaInsertRecebimento, which writes '0' only for Nothing.
                Return Me.ChequeAgencia IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property ChequeContaSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty account is still written.
                Return Me.ChequeConta IsNot Nothing
            End Get
        End Property
        <XmlIgnore()>
        Public ReadOnly Property ChequeNumeroSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty cheque number is still written.
                Return Me.ChequeNumero IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DescricaoSpecified() As Boolean
            Get
                ' VB string comparison treats Nothing as equal to String.Empty, so both Nothing
                ' and "" omit the element.
                Return Me.Descricao <> String.Empty
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property ValorSpecified() As Boolean
            Get
                ' Valor is also XmlIgnore, so it is never written.
                Return False
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property UsuarioCadastroSpecified() As Boolean
            Get
                ' UsuarioCadastro is never written to XML.
                Return False
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DataCadastroSpecified() As Boolean
            Get
                ' The registration date is written only when set.
                Return Me.DataCadastro.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property EntradaSaidaSpecified() As Boolean
            Get
                ' Written only when set.
                Return Me.EntradaSaida.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NumeroEntradaSaidaSpecified() As Boolean
            Get
                ' After RetornaInsertRecebimento generates a number, this returns True and the
                ' number is written.
                Return Me.NumeroEntradaSaida.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NumeroTerminalSpecified() As Boolean
            Get
                ' The terminal number is written only when set.
                Return Me.NumeroTerminal.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NSUSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty NSU is still written as an empty element.
                Return Me.NSU IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NumeroReferenciaSpecified() As Boolean
            Get
                ' After the card row is built this is always True, since a new reference number
                ' has been assigned.
                Return Me.NumeroReferencia IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property CodigoAutorizacaoSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty authorization code is still written.
                Return Me.CodigoAutorizacao IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property ModalidadeSpecified() As Boolean
            Get
                ' For a Nullable, IsNot Nothing gives the same result as HasValue.
                Return Me.Modalidade IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property TotalParcelasSpecified() As Boolean
            Get
                ' An empty instalment count is left out.
                Return Me.TotalParcelas IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NumeroResumoVendasSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty sales summary number is still written.
                Return Me.NumeroResumoVendas IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DataEntradaSaidaSpecified() As Boolean
            Get
                ' For a Nullable date, IsNot Nothing gives the same result as HasValue.
                Return Me.DataEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property UsuarioEntradaSaidaSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty user is still written.
                Return Me.UsuarioEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property ValorTaxaCartaoSpecified() As Boolean
            Get
                ' A fee of 0 is still written, because only an empty value is left out.
                Return Me.ValorTaxaCartao IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property ValorEntradaSaidaSpecified() As Boolean
            Get
                ' A ledger value is written whenever it has one, 0 included.
                Return Me.ValorEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NaturezaEntradaSaidaSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty nature code is still written.
                Return Me.NaturezaEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property CapEntradaSaidaSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty CAP code is still written.
                Return Me.CapEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property MesPlEntradaSaidaSpecified() As Boolean
            Get
                ' The planning month is written only when set.
                Return Me.MesPlEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NumeroDocumentoEntradaSaidaSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty document number is still written.
                Return Me.NumeroDocumentoEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property EmissaoEntradaSaidaSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty value is still written.
                Return Me.EmissaoEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property HistoricoLancamentoEntradaSaidaSpecified() As Boolean
            Get
                ' Only Nothing is left out; an empty history is still written.
                Return Me.HistoricoLancamentoEntradaSaida IsNot Nothing
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property StatusAplicEntradaSaidaSpecified() As Boolean
            Get
                ' Written only when set.
                Return Me.StatusAplicEntradaSaida.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property NumeroSequencialEntradaSaidaSpecified() As Boolean
            Get
                ' Written only when set.
                Return Me.NumeroSequencialEntradaSaida.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DataCadastroEntradaSaidaSpecified() As Boolean
            Get
                ' The ledger registration date is written only when set.
                Return Me.DataCadastroEntradaSaida.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property LancamentoManualEntradaSaidaSpecified() As Boolean
            Get
                ' Written only when set.
                Return Me.LancamentoManualEntradaSaida.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property PossuiLinkEntradaSaidaSpecified() As Boolean
            Get
                ' Written only when set.
                Return Me.PossuiLinkEntradaSaida.HasValue
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property MeioRecebimentoSpecified() As Boolean
            Get
                ' Example: Nothing, 0 and -2 give False, and 3 gives True. The comparison is
                ' reached only after IsNothing has ruled out an empty value.
                Return If(IsNothing(_MeioRecebimento), False, If(_MeioRecebimento <= 0, False, True))
            End Get
        End Property

#End Region


#End Region

    End Class
End Namespace
