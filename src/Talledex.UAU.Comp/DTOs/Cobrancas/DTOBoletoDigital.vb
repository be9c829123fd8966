' Holds the data for one digital payment slip, plus the company and payer records attached to it,
' as plain property bags that the banking layer reads through the IBoletoGenericoDto,
' IDadosEmpresa, IPagador and IPagadorBoletoDigital interfaces. A DTOBoletoDigital creates one
' DTOPagador and one DTOArquivoEmissao in its constructor. These can be replaced through the
' interface setters, which cast to the concrete class, or through the Adicionar methods, which
' ignore Nothing. InfoPagador, InfoArquivo and InfoDadosEmpresa return the held instances
' themselves, typed as concrete classes, so a caller can fill them in place after construction.
' Only data_de_multa and data_de_juros parse anything; every other setter stores its value as
' given.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Dal.Interfaces.Dto

Namespace DTOs.Cobrancas
    ''' <summary>
    ''' Data holder for one digital bank payment slip, read by the banking layer through
    ''' IBoletoGenericoDto. ComClass exposes it to COM, which needs the public parameterless
    ''' constructor below. Setters store values as given, with no validation, except for the two
    ''' date properties that parse their text.
    ''' </summary>
    <ComClass>
    Public Class DTOBoletoDigital
        Implements IBoletoGenericoDto

#Region "Propriedades"
        ''' <summary>
        ''' Date defaults to Date.MinValue when it has never been set.
        ''' </summary>
        Public Property Vencimento As Date Implements IBoletoGenericoDto.Vencimento
            Get
                ' Unlike data_de_multa and data_de_juros, this date is held as a real Date rather
                ' than text, so no culture-dependent parsing happens when it is read or set.
                Return _dataVencimento
            End Get
            Set(value As Date)
                _dataVencimento = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as Double, a binary floating type, so an amount such as 0.1 is held only
        ''' approximately. Any rounding to cents happens outside this class.
        ''' </summary>
        Public Property Valor As Double Implements IBoletoGenericoDto.Valor
            Get
                Return _valor
            End Get
            Set(value As Double)
                _valor = value
            End Set
        End Property
        ''' <summary>
        ''' No default is assigned, so this starts as Nothing. Readers must handle Nothing as well
        ''' as an empty string.
        ''' </summary>
        Public Property Especie As String Implements IBoletoGenericoDto.Especie
            Get
                Return _especie
            End Get
            Set(value As String)
                _especie = value
            End Set
        End Property
        ''' <summary>
        ''' The field is typed DTOPagador, so the value set here is cast on assignment. An IPagador
        ''' that is not a DTOPagador throws InvalidCastException. Nothing is accepted and replaces
        ''' the default payer.
        ''' </summary>
        Public Property Pagador As IPagador Implements IBoletoGenericoDto.Pagador
            Get
                ' The getter cannot fail. Before any assignment it returns the empty DTOPagador
                ' made in the constructor, so a reader gets an object whose fields are all
                ' Nothing, not a Nothing payer.
                Return _pagador
            End Get
            Set(value As IPagador)
                ' Once this assignment succeeds, InfoPagador returns the new object. The payer
                ' held before is no longer referenced by this slip.
                _pagador = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the same instance as Pagador, typed as the concrete class, so changes made
        ''' through it show in Pagador too.
        ''' </summary>
        Public Function InfoPagador() As DTOPagador
            ' The field already has the concrete type, so no conversion happens here. The result
            ' is Nothing only after Nothing was assigned through Pagador, because AdicionarPagador
            ' skips Nothing.
            Return _pagador
        End Function
        ''' <summary>
        ''' Kept as plain text with no URL format check. UrlWebhook works the same way.
        ''' </summary>
        Public Property UrlLogo As String Implements IBoletoGenericoDto.UrlLogo
            Get
                Return _urlLogo
            End Get
            Set(value As String)
                _urlLogo = value
            End Set
        End Property
        ''' <summary>
        ''' Held as a Short, so only values from -32768 to 32767 fit. Passing an Integer such as
        ''' 40000 overflows on conversion before the setter runs.
        ''' </summary>
        Public Property CodigoIntermediarioDigital As Short Implements IBoletoGenericoDto.CodigoIntermediarioDigital
            Get
                Return _intermediarioDigital
            End Get
            Set(value As Short)
                _intermediarioDigital = value
            End Set
        End Property
        Public Property UrlWebhook As String Implements IBoletoGenericoDto.UrlWebhook
            Get
                Return _urlWebhook
            End Get
            Set(value As String)
                _urlWebhook = value
            End Set
        End Property
        ''' <summary>
        ''' An Integer that starts at 0 when never set. A reader cannot tell an unset code from an
        ''' explicit zero. CodigoEmpresa, PadraoCobranca and codigo_banco behave the same way.
        ''' </summary>
        Public Property CodigoCliente As Integer Implements IBoletoGenericoDto.CodigoCliente
            Get
                Return _codigoCliente
            End Get
            Set(value As Integer)
                _codigoCliente = value
            End Set
        End Property
        ''' <summary>
        ''' This is separate from DTODadosEmpresa.CodEmpresa. Setting one leaves the other
        ''' unchanged, even when DadosEmpresa is attached.
        ''' </summary>
        Public Property CodigoEmpresa As Integer Implements IBoletoGenericoDto.CodigoEmpresa
            Get
                Return _codigoEmpresa
            End Get
            Set(value As Integer)
                _codigoEmpresa = value
            End Set
        End Property
        Public Property PadraoCobranca As Integer Implements IBoletoGenericoDto.PadraoCobranca
            Get
                Return _padraoCobranca
            End Get
            Set(value As Integer)
                _padraoCobranca = value
            End Set
        End Property
        ''' <summary>
        ''' Multa and Multa_fixo are stored in separate fields, and no code here keeps them
        ''' consistent. Setting one never changes the other.
        ''' </summary>
        Public Property Multa As Double Implements IBoletoGenericoDto.Multa
            Get
                Return _multa
            End Get
            Set(value As Double)
                _multa = value
            End Set
        End Property
        ''' <summary>
        ''' Held as a Byte, so only values from 0 to 255 fit. A larger value from a caller overflows
        ''' on conversion.
        ''' </summary>
        Public Property Multa_fixo As Byte Implements IBoletoGenericoDto.Multa_fixo
            Get
                Return _multaFixo
            End Get
            Set(value As Byte)
                _multaFixo = value
            End Set
        End Property
        ''' <summary>
        ''' Juros, Juros_fixo and tipo_de_juros are three independent fields. The class does not
        ''' relate the rate, the Byte and the text to each other.
        ''' </summary>
        Public Property Juros As Double Implements IBoletoGenericoDto.Juros
            Get
                Return _juros
            End Get
            Set(value As Double)
                _juros = value
            End Set
        End Property
        ''' <summary>
        ''' Held as a Byte, so only values from 0 to 255 fit.
        ''' </summary>
        Public Property Juros_fixo As Byte Implements IBoletoGenericoDto.Juros_fixo
            Get
                Return _jurosFixo
            End Get
            Set(value As Byte)
                _jurosFixo = value
            End Set
        End Property
        ''' <summary>
        ''' Desconto and diasdesconto are stored apart from the three valor_desconto and
        ''' desconto_ate pairs below. None of these values is derived from another.
        ''' </summary>
        Public Property Desconto As Double Implements IBoletoGenericoDto.Desconto
            Get
                Return _desconto
            End Get
            Set(value As Double)
                _desconto = value
            End Set
        End Property
        ''' <summary>
        ''' No range check is made, so zero and negative counts are stored as given.
        ''' </summary>
        Public Property diasdesconto As Integer Implements IBoletoGenericoDto.diasdesconto
            Get
                Return _diasdesconto
            End Get
            Set(value As Integer)
                _diasdesconto = value
            End Set
        End Property
        ''' <summary>
        ''' The free-text fields texto, instrucoes and instrucaoAdicional are independent of
        ''' instrucao_1 to instrucao_5 and of mensagemBoleto. Filling one set does not fill the
        ''' other.
        ''' </summary>
        Public Property texto As String Implements IBoletoGenericoDto.texto
            Get
                Return _texto
            End Get
            Set(value As String)
                _texto = value
            End Set
        End Property
        Public Property instrucoes As String Implements IBoletoGenericoDto.instrucoes
            Get
                Return _instrucoes
            End Get
            Set(value As String)
                _instrucoes = value
            End Set
        End Property
        Public Property instrucaoAdicional As String Implements IBoletoGenericoDto.instrucaoAdicional
            Get
                Return _instrucaoAdicional
            End Get
            Set(value As String)
                _instrucaoAdicional = value
            End Set
        End Property
        Public Property pedidoNumero As String Implements IBoletoGenericoDto.pedidoNumero
            Get
                Return _pedidoNumero
            End Get
            Set(value As String)
                _pedidoNumero = value
            End Set
        End Property
        ''' <summary>
        ''' Held as a Byte, so only values from 0 to 255 fit.
        ''' </summary>
        Public Property origem As Byte Implements IBoletoGenericoDto.origem
            Get
                Return _origem
            End Get
            Set(value As Byte)
                _origem = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text, so leading zeros survive. For example, "00012" stays five characters,
        ''' whereas an Integer would hold 12.
        ''' </summary>
        Public Property nosso_numero As String Implements IBoletoGenericoDto.nosso_numero
            Get
                Return _nosso_numero
            End Get
            Set(value As String)
                _nosso_numero = value
            End Set
        End Property
        Public Property conta As String Implements IBoletoGenericoDto.conta
            Get
                Return _conta
            End Get
            Set(value As String)
                _conta = value
            End Set
        End Property
        ''' <summary>
        ''' The slip's agencia and conta are separate from DTODadosEmpresa.Agencia and Conta.
        ''' Setting one pair leaves the other as it was.
        ''' </summary>
        Public Property agencia As String Implements IBoletoGenericoDto.agencia
            Get
                Return _agencia
            End Get
            Set(value As String)
                _agencia = value
            End Set
        End Property
        ''' <summary>
        ''' Stored apart from agencia and never combined with it here. A reader needs both to get
        ''' the full value.
        ''' </summary>
        Public Property agenciaDV As String Implements IBoletoGenericoDto.agenciaDV
            Get
                Return _agenciaDV
            End Get
            Set(value As String)
                _agenciaDV = value
            End Set
        End Property
        Public Property numero_da_carteira As String Implements IBoletoGenericoDto.numero_da_carteira
            Get
                Return _numero_da_carteira
            End Get
            Set(value As String)
                _numero_da_carteira = value
            End Set
        End Property
        Public Property uso_da_empresa As String Implements IBoletoGenericoDto.uso_da_empresa
            Get
                Return _uso_da_empresa
            End Get
            Set(value As String)
                _uso_da_empresa = value
            End Set
        End Property
        ''' <summary>
        ''' A Double like the other amounts. It is not subtracted from Valor anywhere in this class.
        ''' </summary>
        Public Property valor_abatimento As Double Implements IBoletoGenericoDto.valor_abatimento
            Get
                Return _valor_abatimento
            End Get
            Set(value As Double)
                _valor_abatimento = value
            End Set
        End Property
        ''' <summary>
        ''' This is text, while tipo_de_multa is an Integer. The two kinds are typed differently
        ''' even though they sit side by side.
        ''' </summary>
        Public Property tipo_de_juros As String Implements IBoletoGenericoDto.tipo_de_juros
            Get
                Return _tipo_de_juros
            End Get
            Set(value As String)
                _tipo_de_juros = value
            End Set
        End Property
        ''' <summary>
        ''' The text is parsed with CDate under the current culture and kept as a Date. Text that is
        ''' not a date throws InvalidCastException, and the previous value is kept.
        ''' </summary>
        Public Property data_de_multa As String Implements IBoletoGenericoDto.data_de_multa
            Get
                ' The getter formats the stored Date with CStr, so it does not return the text
                ' that was set. Output follows the current culture, and a midnight time is left
                ' out.
                Return CStr(_data_de_multa)
            End Get
            Set(value As String)
                ' Parsing depends on the thread culture, so the same text can give a different day
                ' and month on a machine with another culture.
                _data_de_multa = CDate(value)
            End Set
        End Property
        ''' <summary>
        ''' Each valor_desconto_N pairs with desconto_N_ate by name only. Nothing stops an amount
        ''' being set without its limit text, or the reverse.
        ''' </summary>
        Public Property valor_desconto_1 As Double Implements IBoletoGenericoDto.valor_desconto_1
            Get
                Return _valor_desconto_1
            End Get
            Set(value As Double)
                _valor_desconto_1 = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as plain text with no date parsing, unlike data_de_multa and data_de_juros. The
        ''' text comes back exactly as set.
        ''' </summary>
        Public Property desconto_1_ate As String Implements IBoletoGenericoDto.desconto_1_ate
            Get
                Return _desconto_1_ate
            End Get
            Set(value As String)
                _desconto_1_ate = value
            End Set
        End Property
        ''' <summary>
        ''' The same as the first discount pair. The amount is not checked against Valor or against
        ''' the other discount tiers.
        ''' </summary>
        Public Property valor_desconto_2 As Double Implements IBoletoGenericoDto.valor_desconto_2
            Get
                Return _valor_desconto_2
            End Get
            Set(value As Double)
                _valor_desconto_2 = value
            End Set
        End Property
        Public Property desconto_2_ate As String Implements IBoletoGenericoDto.desconto_2_ate
            Get
                Return _desconto_2_ate
            End Get
            Set(value As String)
                _desconto_2_ate = value
            End Set
        End Property
        Public Property valor_desconto_3 As Double Implements IBoletoGenericoDto.valor_desconto_3
            Get
                Return _valor_desconto_3
            End Get
            Set(value As Double)
                _valor_desconto_3 = value
            End Set
        End Property
        Public Property desconto_3_ate As String Implements IBoletoGenericoDto.desconto_3_ate
            Get
                Return _desconto_3_ate
            End Get
            Set(value As String)
                _desconto_3_ate = value
            End Set
        End Property
        ''' <summary>
        ''' numero_do_documento, nosso_numero and seuNumero are three separate text fields. None is
        ''' copied from another.
        ''' </summary>
        Public Property numero_do_documento As String Implements IBoletoGenericoDto.numero_do_documento
            Get
                Return _numero_do_documento
            End Get
            Set(value As String)
                _numero_do_documento = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as plain text with no parsing. The format is whatever the caller supplies.
        ''' </summary>
        Public Property data_de_emissao As String Implements IBoletoGenericoDto.data_de_emissao
            Get
                Return _data_de_emissao
            End Get
            Set(value As String)
                _data_de_emissao = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text, while Vencimento is a Date. No code here checks that the two describe the
        ''' same or compatible days.
        ''' </summary>
        Public Property data_limite_para_pagamento As String Implements IBoletoGenericoDto.data_limite_para_pagamento
            Get
                Return _data_limite_para_pagamento
            End Get
            Set(value As String)
                _data_limite_para_pagamento = value
            End Set
        End Property
        Public Property descricao As String Implements IBoletoGenericoDto.descricao
            Get
                Return _descricao
            End Get
            Set(value As String)
                _descricao = value
            End Set
        End Property
        ''' <summary>
        ''' ComVisible(False) hides this property from COM clients, so only .NET callers can set it.
        ''' No constructor creates it, so it stays Nothing until assigned.
        ''' </summary>
        <ComVisible(False)>
        Public Property PagadorBoletoDigital As IPagadorBoletoDigital Implements IBoletoGenericoDto.pagador
            Get
                ' Returns Nothing until a .NET caller assigns a value, because neither the
                ' constructor nor any Adicionar method creates this object.
                Return _pagadorBoletoDigital
            End Get
            Set(value As IPagadorBoletoDigital)
                ' The field is typed DTOPagadorBoletoDigital. An IPagadorBoletoDigital of any
                ' other class therefore throws InvalidCastException here, and the earlier value is
                ' kept.
                _pagadorBoletoDigital = value
            End Set
        End Property
        ''' <summary>
        ''' An Integer that defaults to 0, while tipo_de_juros is text. Code that maps both to a
        ''' bank format must treat them differently.
        ''' </summary>
        Public Property tipo_de_multa As Integer Implements IBoletoGenericoDto.tipo_de_multa
            Get
                Return _tipo_de_multa
            End Get
            Set(value As Integer)
                _tipo_de_multa = value
            End Set
        End Property
        Public Property codigo_banco As Integer Implements IBoletoGenericoDto.codigo_banco
            Get
                Return _codigo_banco
            End Get
            Set(value As Integer)
                _codigo_banco = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Nothing, because the constructor does not create it. Callers reading through
        ''' the interface must handle Nothing.
        ''' </summary>
        Public Property DadosEmpresa() As IDadosEmpresa Implements IBoletoGenericoDto.DadosEmpresa
            Get
                ' The interface getter returns the same DTODadosEmpresa instance that
                ' InfoDadosEmpresa returns, so edits made through either show in both.
                Return _dadosEmpresa
            End Get
            Set(value As IDadosEmpresa)
                ' The field is typed DTODadosEmpresa. An IDadosEmpresa of another class throws
                ' InvalidCastException on this assignment.
                _dadosEmpresa = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as given with no length or format rule, like the other identifier texts of the
        ''' slip.
        ''' </summary>
        Public Property seuNumero As String Implements IBoletoGenericoDto.seuNumero
            Get
                Return _seuNumero
            End Get
            Set(value As String)
                _seuNumero = value
            End Set
        End Property
        Public Property tituloAceite As String Implements IBoletoGenericoDto.tituloAceite
            Get
                Return _tituloAceite
            End Get
            Set(value As String)
                _tituloAceite = value
            End Set
        End Property
        Public Property campoLivre As String Implements IBoletoGenericoDto.campoLivre
            Get
                Return _campoLivre
            End Get
            Set(value As String)
                _campoLivre = value
            End Set
        End Property
        Public Property mensagemBoleto As String Implements IBoletoGenericoDto.mensagemBoleto
            Get
                Return _mensagemBoleto
            End Get
            Set(value As String)
                _mensagemBoleto = value
            End Set
        End Property
        ''' <summary>
        ''' Works like data_de_multa: the text is parsed with CDate on set and formatted with CStr
        ''' on get, both under the current culture. Text that is not a date throws
        ''' InvalidCastException.
        ''' </summary>
        Public Property data_de_juros As String Implements IBoletoGenericoDto.data_de_juros
            Get
                ' Formats the boxed Date each time it is read, so two reads under different thread
                ' cultures can return different text for the same stored value.
                Return CStr(_data_de_juros)
            End Get
            Set(value As String)
                ' If CDate throws, the assignment never runs, so the earlier boxed Date, or
                ' Nothing, stays in place.
                _data_de_juros = CDate(value)
            End Set
        End Property
        ''' <summary>
        ''' Held as text, while identificacaoEmissaoBoleto and identificacaoDistribuicaoBoleto are
        ''' Booleans. Whatever text the caller passes is kept without interpretation.
        ''' </summary>
        Public Property possuiAgenda As String Implements IBoletoGenericoDto.possuiAgenda
            Get
                Return _possuiAgenda
            End Get
            Set(value As String)
                _possuiAgenda = value
            End Set
        End Property
        Public Property tipoAgendamento As String Implements IBoletoGenericoDto.tipoAgendamento
            Get
                Return _tipoAgendamento
            End Get
            Set(value As String)
                _tipoAgendamento = value
            End Set
        End Property
        Public Property criterioDias As String Implements IBoletoGenericoDto.criterioDias
            Get
                Return _criterioDias
            End Get
            Set(value As String)
                _criterioDias = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as text, while numeroDiasProtesto and numeroDiasNegativacao are Integer. No
        ''' numeric check is made here.
        ''' </summary>
        Public Property numeroDiasAgenda As String Implements IBoletoGenericoDto.numeroDiasAgenda
            Get
                Return _numeroDiasAgenda
            End Get
            Set(value As String)
                _numeroDiasAgenda = value
            End Set
        End Property
        ''' <summary>
        ''' The backing field is named _codigo_modalidade, not _codigoModalidade. The same naming
        ''' gap applies to codigoProtesto and codigoNegativacao, so search by field name when
        ''' tracing them.
        ''' </summary>
        Public Property codigoModalidade As String Implements IBoletoGenericoDto.codigoModalidade
            Get
                Return _codigo_modalidade
            End Get
            Set(value As String)
                _codigo_modalidade = value
            End Set
        End Property
        Public Property codigoProtesto As String Implements IBoletoGenericoDto.codigoProtesto
            Get
                Return _codigo_protesto
            End Get
            Set(value As String)
                _codigo_protesto = value
            End Set
        End Property
        Public Property codigoNegativacao As String Implements IBoletoGenericoDto.codigoNegativacao
            Get
                Return _codigo_negativacao
            End Get
            Set(value As String)
                _codigo_negativacao = value
            End Set
        End Property
        ''' <summary>
        ''' A Boolean that starts as False when never set. An unset value looks the same as an
        ''' explicit False.
        ''' </summary>
        Public Property identificacaoEmissaoBoleto As Boolean Implements IBoletoGenericoDto.identificacaoEmissaoBoleto
            Get
                Return _identificacao_emissao_boleto
            End Get
            Set(value As Boolean)
                _identificacao_emissao_boleto = value
            End Set
        End Property
        Public Property identificacaoDistribuicaoBoleto As Boolean Implements IBoletoGenericoDto.identificacaoDistribuicaoBoleto
            Get
                Return _identificacao_distribuicao_boleto
            End Get
            Set(value As Boolean)
                _identificacao_distribuicao_boleto = value
            End Set
        End Property
        ''' <summary>
        ''' Integer counts that default to 0. Neither this one nor numeroDiasProtesto is checked for
        ''' a negative value or tied to the text codes above.
        ''' </summary>
        Public Property numeroDiasNegativacao As Integer Implements IBoletoGenericoDto.numeroDiasNegativacao
            Get
                Return _numero_dias_negativacao
            End Get
            Set(value As Integer)
                _numero_dias_negativacao = value
            End Set
        End Property
        Public Property numeroDiasProtesto As Integer Implements IBoletoGenericoDto.numeroDiasProtesto
            Get
                Return _numero_dias_protesto
            End Get
            Set(value As Integer)
                _numero_dias_protesto = value
            End Set
        End Property
        ''' <summary>
        ''' Five separate text slots with no shared array. A change to how instructions are stored
        ''' must touch each property and its field.
        ''' </summary>
        Public Property instrucao_1 As String Implements IBoletoGenericoDto.instrucao_1
            Get
                Return _instrucao_1
            End Get
            Set(value As String)
                _instrucao_1 = value
            End Set
        End Property
        Public Property instrucao_2 As String Implements IBoletoGenericoDto.instrucao_2
            Get
                Return _instrucao_2
            End Get
            Set(value As String)
                _instrucao_2 = value
            End Set
        End Property
        Public Property instrucao_3 As String Implements IBoletoGenericoDto.instrucao_3
            Get
                Return _instrucao_3
            End Get
            Set(value As String)
                _instrucao_3 = value
            End Set
        End Property
        Public Property instrucao_4 As String Implements IBoletoGenericoDto.instrucao_4
            Get
                Return _instrucao_4
            End Get
            Set(value As String)
                _instrucao_4 = value
            End Set
        End Property
        Public Property instrucao_5 As String Implements IBoletoGenericoDto.instrucao_5
            Get
                Return _instrucao_5
            End Get
            Set(value As String)
                _instrucao_5 = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as given. It is not tied to codigo_banco, conta or agencia in this class.
        ''' </summary>
        Public Property convenio As String Implements IBoletoGenericoDto.convenio
            Get
                Return _convenio
            End Get
            Set(value As String)
                _convenio = value
            End Set
        End Property
        ''' <summary>
        ''' Never Nothing after construction unless Nothing is set here. The field is typed
        ''' DTOArquivoEmissao, so any other IArquivo throws InvalidCastException on assignment.
        ''' </summary>
        Public Property Arquivo() As IArquivo Implements IBoletoGenericoDto.Arquivo
            Get
                ' Before any assignment this returns the empty DTOArquivoEmissao from the
                ' constructor.
                Return _arquivo
            End Get
            Set(value As IArquivo)
                ' After a successful assignment InfoArquivo returns this new object, and the file
                ' held before is released by this slip.
                _arquivo = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the same instance as Arquivo, typed as the concrete class.
        ''' </summary>
        Public Function InfoArquivo() As DTOArquivoEmissao
            ' No conversion happens, since the field is already concrete. The result is Nothing
            ' only after Nothing was set through Arquivo, because AdicionarArquivo skips Nothing.
            Return _arquivo
        End Function
        ''' <summary>
        ''' Returns Nothing until DadosEmpresa or AdicionarDadosEmpresa has set a value.
        ''' </summary>
        Public Function InfoDadosEmpresa() As DTODadosEmpresa
            ' No conversion happens, since the field is already the concrete DTODadosEmpresa that
            ' DadosEmpresa casts to on set.
            Return _dadosEmpresa
        End Function

#End Region

        ''' <summary>
        ''' Payer and file start as empty instances, so Pagador, Arquivo, InfoPagador and
        ''' InfoArquivo return an object before anything is assigned. DadosEmpresa and
        ''' PagadorBoletoDigital are not created here and start as Nothing.
        ''' </summary>
        Public Sub New()
            ' Creating the payer here lets callers fill it through InfoPagador right after
            ' construction, without attaching one first.
            _pagador = New DTOPagador
            ' Created in the same way so InfoArquivo is usable at once. These two lines are
            ' independent, and their order does not matter.
            _arquivo = New DTOArquivoEmissao
        End Sub

#Region "Métodos"
        ''' <summary>
        ''' Nothing is ignored, so the current payer is kept. The Pagador setter, by contrast,
        ''' accepts Nothing.
        ''' </summary>
        Public Sub AdicionarPagador(pagador As DTOPagador)
            ' The guard is the only difference from the Pagador setter. A Nothing argument is
            ' silently dropped instead of clearing the payer.
            If pagador IsNot Nothing Then
                _pagador = pagador
            End If
        End Sub
        ''' <summary>
        ''' Nothing is ignored, so an existing value is kept. While none has been set, DadosEmpresa
        ''' stays Nothing.
        ''' </summary>
        Public Sub AdicionarDadosEmpresa(dadosEmpresa As DTODadosEmpresa)
            ' After the first non-Nothing value is stored, DadosEmpresa can only be cleared
            ' through its own setter, not through this method.
            If dadosEmpresa IsNot Nothing Then
                _dadosEmpresa = dadosEmpresa
            End If
        End Sub
        ''' <summary>
        ''' Nothing is ignored, so the file created in the constructor or a later one is kept.
        ''' </summary>
        Public Sub AdicionarArquivo(arquivo As DTOArquivoEmissao)
            ' The argument is already the concrete type, so unlike the Arquivo setter no cast can
            ' fail here.
            If arquivo IsNot Nothing Then
                _arquivo = arquivo
            End If
        End Sub
#End Region

        ''' <summary>
        ''' Releases nothing and changes no state. The object stays fully usable after the call.
        ''' </summary>
        Public Sub Dispose() Implements IBoletoGenericoDto.Dispose
            ' No finalizer is declared in this class, and the call only tells the runtime not to
            ' run one for this object. The fields are not set to Nothing, so the payer and file
            ' stay reachable.
            GC.SuppressFinalize(Me)
        End Sub

#Region "Atributos"
        ''' <summary>
        ''' Typed as the concrete DTOPagador rather than IPagador. That is why the Pagador setter
        ''' has to cast and why InfoPagador can return it directly.
        ''' </summary>
        Private _pagador As DTOPagador
        ''' <summary>
        ''' Backs Vencimento and holds a real Date, unlike the two Object fields used for
        ''' data_de_multa and data_de_juros.
        ''' </summary>
        Private _dataVencimento As Date
        Private _valor As Double
        Private _especie As String
        Private _urlLogo As String
        ''' <summary>
        ''' Backs CodigoIntermediarioDigital. It is the only Short field of the slip.
        ''' </summary>
        Private _intermediarioDigital As Short
        Private _urlWebhook As String
        Private _codigoCliente As Integer

        Private _codigoEmpresa As Integer
        Private _padraoCobranca As Integer
        Private _multa As Double
        ''' <summary>
        ''' Both fixed-value fields are Bytes that start at 0, like _origem.
        ''' </summary>
        Private _multaFixo As Byte
        Private _juros As Double
        Private _jurosFixo As Byte
        Private _desconto As Double
        Private _diasdesconto As Integer
        Private _texto As String
        Private _instrucoes As String
        Private _instrucaoAdicional As String
        Private _pedidoNumero As String
        Private _origem As Byte
        Private _nosso_numero As String
        Private _conta As String
        Private _agencia As String
        Private _agenciaDV As String
        Private _numero_da_carteira As String
        Private _uso_da_empresa As String
        Private _valor_abatimento As Double
        Private _tipo_de_juros As String
        ''' <summary>
        ''' Declared As Object, so it is Nothing until data_de_multa is set and then holds a boxed
        ''' Date.
        ''' </summary>
        Private _data_de_multa As Object
        Private _valor_desconto_1 As Double
        Private _desconto_1_ate As String
        Private _valor_desconto_2 As Double
        Private _desconto_2_ate As String
        Private _valor_desconto_3 As Double
        Private _desconto_3_ate As String
        Private _numero_do_documento As String
        Private _data_de_emissao As String
        Private _data_limite_para_pagamento As String
        Private _descricao As String
        ''' <summary>
        ''' Concrete type, which is why the PagadorBoletoDigital setter casts. It stays Nothing
        ''' because no code in this class creates it.
        ''' </summary>
        Private _pagadorBoletoDigital As DTOPagadorBoletoDigital
        Private _tipo_de_multa As Integer
        Private _codigo_banco As Integer
        ''' <summary>
        ''' Concrete type, so the DadosEmpresa setter casts and InfoDadosEmpresa returns it
        ''' directly. It stays Nothing until a caller attaches a value.
        ''' </summary>
        Private _dadosEmpresa As DTODadosEmpresa
        Private _seuNumero As String
        Private _tituloAceite As String
        Private _campoLivre As String
        Private _mensagemBoleto As String
        ''' <summary>
        ''' Declared As Object, so it is Nothing until data_de_juros is set and then holds a boxed
        ''' Date.
        ''' </summary>
        Private _data_de_juros As Object
        Private _possuiAgenda As String
        Private _tipoAgendamento As String
        Private _criterioDias As String
        ''' <summary>
        ''' Backs numeroDiasAgenda and is held as text.
        ''' </summary>
        Private _numeroDiasAgenda As String
        Private _codigo_modalidade As String
        Private _codigo_protesto As String
        Private _codigo_negativacao As String
        Private _identificacao_emissao_boleto As Boolean
        Private _identificacao_distribuicao_boleto As Boolean
        Private _numero_dias_negativacao As Integer
        Private _numero_dias_protesto As Integer
        Private _instrucao_1 As String
        Private _instrucao_2 As String
        Private _instrucao_3 As String
        Private _instrucao_4 As String
        Private _instrucao_5 As String
        Private _convenio As String
        ''' <summary>
        ''' Concrete type, set by the constructor. It is replaced only through Arquivo or
        ''' AdicionarArquivo.
        ''' </summary>
        Private _arquivo As DTOArquivoEmissao

#End Region

    End Class

    ''' <summary>
    ''' Account data for the issuing company. It is filled in separately and attached through
    ''' DadosEmpresa or AdicionarDadosEmpresa.
    ''' </summary>
    <ComClass>
    Public Class DTODadosEmpresa
        Implements IDadosEmpresa
#Region "propriedades"
        ''' <summary>
        ''' An Integer that starts at 0. It is stored apart from DTOBoletoDigital.CodigoEmpresa, and
        ''' nothing copies between them.
        ''' </summary>
        Public Property CodEmpresa() As Integer Implements IDadosEmpresa.CodEmpresa
            Get
                Return _codEmpresa
            End Get
            Set(value As Integer)
                _codEmpresa = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text with no digit or length check, so punctuation is stored as the caller gives
        ''' it.
        ''' </summary>
        Public Property CpfCnpjEmpresa() As String Implements IDadosEmpresa.CpfCnpjEmpresa
            Get
                Return _cpfCnpjEmpresa
            End Get
            Set(value As String)
                _cpfCnpjEmpresa = value
            End Set
        End Property
        ''' <summary>
        ''' Agencia and Conta here are independent of the slip's own agencia and conta. Changing one
        ''' does not affect the other.
        ''' </summary>
        Public Property Agencia() As String Implements IDadosEmpresa.Agencia
            Get
                Return _agencia
            End Get
            Set(value As String)
                _agencia = value
            End Set
        End Property
        Public Property Conta() As String Implements IDadosEmpresa.Conta
            Get
                Return _conta
            End Get
            Set(value As String)
                _conta = value
            End Set
        End Property
#End Region


#Region "atributos"
        ''' <summary>
        ''' All four fields start as 0 or Nothing. The class has only the implicit parameterless
        ''' constructor, which ComClass relies on.
        ''' </summary>
        Private _codEmpresa As Integer
        Private _cpfCnpjEmpresa As String
        Private _agencia As String
        Private _conta As String
#End Region

    End Class

    ''' <summary>
    ''' Payer data reached through IPagador. The constructor of DTOBoletoDigital creates an empty
    ''' instance, so every field starts as Nothing.
    ''' </summary>
    <ComClass>
    Public Class DTOPagador
        Implements IPagador
#Region "Propriedades"
        ''' <summary>
        ''' Every payer property stores its text as given, with no trimming or format check, and
        ''' starts as Nothing.
        ''' </summary>
        Public Property Nome As String Implements IPagador.Nome
            Get
                Return _nome
            End Get
            Set(value As String)
                _nome = value
            End Set
        End Property
        Public Property Email As String Implements IPagador.Email
            Get
                Return _email
            End Get
            Set(value As String)
                _email = value
            End Set
        End Property
        Public Property Telefone As String Implements IPagador.Telefone
            Get
                Return _telefone
            End Get
            Set(value As String)
                _telefone = value
            End Set
        End Property
        ''' <summary>
        ''' TipoPessoa and CpfCnpj are separate texts. No code here checks that one matches the
        ''' other.
        ''' </summary>
        Public Property TipoPessoa As String Implements IPagador.TipoPessoa
            Get
                Return _tipoPessoa
            End Get
            Set(value As String)
                _tipoPessoa = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as text, so leading zeros and any punctuation are kept exactly as set.
        ''' </summary>
        Public Property CpfCnpj As String Implements IPagador.CpfCnpj
            Get
                Return _cpfCnpj
            End Get
            Set(value As String)
                _cpfCnpj = value
            End Set
        End Property
        Public Property Endereco As String Implements IPagador.Endereco
            Get
                Return _endereco
            End Get
            Set(value As String)
                _endereco = value
            End Set
        End Property
        Public Property Numero As String Implements IPagador.Numero
            Get
                Return _numero
            End Get
            Set(value As String)
                _numero = value
            End Set
        End Property
        Public Property Complemento As String Implements IPagador.Complemento
            Get
                Return _complemento
            End Get
            Set(value As String)
                _complemento = value
            End Set
        End Property
        Public Property Bairro As String Implements IPagador.Bairro
            Get
                Return _bairro
            End Get
            Set(value As String)
                _bairro = value
            End Set
        End Property
        Public Property Cidade As String Implements IPagador.Cidade
            Get
                Return _cidade
            End Get
            Set(value As String)
                _cidade = value
            End Set
        End Property
        Public Property Uf As String Implements IPagador.Uf
            Get
                Return _uf
            End Get
            Set(value As String)
                _uf = value
            End Set
        End Property
        ''' <summary>
        ''' Text rather than a number, so a postal code that starts with zero keeps that zero.
        ''' </summary>
        Public Property Cep As String Implements IPagador.Cep
            Get
                Return _cep
            End Get
            Set(value As String)
                _cep = value
            End Set
        End Property
#End Region

#Region "Atributos"
        ''' <summary>
        ''' The backing fields for the payer properties, each one Nothing until its property is set.
        ''' </summary>
        Private _nome As String
        Private _email As String
        Private _telefone As String
        Private _tipoPessoa As String
        Private _cpfCnpj As String
        Private _endereco As String
        Private _numero As String
        Private _complemento As String
        Private _bairro As String
        Private _cidade As String
        Private _uf As String
        Private _cep As String
#End Region
    End Class

    ''' <summary>
    ''' A second payer shape that is separate from DTOPagador. Filling one does not fill the other,
    ''' and this one is reachable only from .NET through PagadorBoletoDigital.
    ''' </summary>
    <ComClass>
    Public Class DTOPagadorBoletoDigital
        Implements IPagadorBoletoDigital

#Region "Propriedades"
        ''' <summary>
        ''' The property names here differ from DTOPagador's, and this shape has no email or phone.
        ''' Nothing in this file copies values between the two payer classes.
        ''' </summary>
        Public Property tipo_de_pessoa As String Implements IPagadorBoletoDigital.tipo_de_pessoa
            Get
                Return _tipo_de_pessoa
            End Get
            Set(value As String)
                _tipo_de_pessoa = value
            End Set
        End Property
        Public Property nome As String Implements IPagadorBoletoDigital.nome
            Get
                Return _nome
            End Get
            Set(value As String)
                _nome = value
            End Set
        End Property
        ''' <summary>
        ''' A single text field with no format check, stored apart from DTOPagador.CpfCnpj.
        ''' </summary>
        Public Property documento_de_identificacao As String Implements IPagadorBoletoDigital.documento_de_identificacao
            Get
                Return _documento_de_identificacao
            End Get
            Set(value As String)
                _documento_de_identificacao = value
            End Set
        End Property
        Public Property logradouro As String Implements IPagadorBoletoDigital.logradouro
            Get
                Return _logradouro
            End Get
            Set(value As String)
                _logradouro = value
            End Set
        End Property
        Public Property numero As String Implements IPagadorBoletoDigital.numero
            Get
                Return _numero
            End Get
            Set(value As String)
                _numero = value
            End Set
        End Property
        Public Property complemento As String Implements IPagadorBoletoDigital.complemento
            Get
                Return _complemento
            End Get
            Set(value As String)
                _complemento = value
            End Set
        End Property
        Public Property cidade As String Implements IPagadorBoletoDigital.cidade
            Get
                Return _cidade
            End Get
            Set(value As String)
                _cidade = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as given with no check on length or allowed values.
        ''' </summary>
        Public Property estado As String Implements IPagadorBoletoDigital.estado
            Get
                Return _estado
            End Get
            Set(value As String)
                _estado = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text so leading zeros survive, as in DTOPagador.Cep.
        ''' </summary>
        Public Property cep As String Implements IPagadorBoletoDigital.cep
            Get
                Return _cep
            End Get
            Set(value As String)
                _cep = value
            End Set
        End Property
#End Region

#Region "atributos"
        ''' <summary>
        ''' All fields start as Nothing. The implicit parameterless constructor is the one ComClass
        ''' needs.
        ''' </summary>
        Private _tipo_de_pessoa As String
        Private _nome As String
        Private _documento_de_identificacao As String
        Private _logradouro As String
        Private _numero As String
        Private _complemento As String
        Private _cidade As String
        Private _estado As String
        Private _cep As String
#End Region

    End Class

End Namespace
