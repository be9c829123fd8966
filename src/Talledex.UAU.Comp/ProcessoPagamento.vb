' Holds every piece of one payment process in memory and exposes it to COM clients: header rows,
' parameters, tax codes, items, installments, per-installment bank data, measurement installments,
' discounts, histories, invoices, advances, assets, purchase-order data and linked processes. Most
' members are plain get, set and add wrappers over lists that callers fill. Database access goes
' only through GerProcessoPagamento, created in a Using block per call, to load an unsent
' process's headers, installments and bank data, to load installments by group or by key, and to
' check the bank data in Valido. Bank-data rows are normalized on every add and matched by
' company, obra, process and installment number. Helpers replace one installment's bank data,
' apply one beneficiary or account to every row, and test whether all installments agree.
Option Explicit On


''' <summary>
''' ComClass exposes the public members of this class to COM clients, which is why every list is
''' also reachable through a property and an Adicionar method.
''' </summary>
<ComClass()>
Public Class ProcessoPagamento

#Region "Variavel Global"
    ''' <summary>
    ''' A single header object kept apart from _listaDadosProc; nothing in this class copies between
    ''' the two.
    ''' </summary>
    Private _dadosProc As Talledex.UAU.Repositorio.Dados_ProcInfo = New Talledex.UAU.Repositorio.Dados_ProcInfo
    Private _listaDadosProc As List(Of Talledex.UAU.Repositorio.Dados_ProcInfo) = New List(Of Talledex.UAU.Repositorio.Dados_ProcInfo)
    Private _dadosProcParam As Talledex.UAU.Repositorio.DadosProcParamInfo = New Talledex.UAU.Repositorio.DadosProcParamInfo
    Private _listaDadosProcParam As List(Of Talledex.UAU.Repositorio.DadosProcParamInfo) = New List(Of Talledex.UAU.Repositorio.DadosProcParamInfo)
    Private _codigoImposto As Talledex.UAU.Repositorio.CodigoImpostoInfo = New Talledex.UAU.Repositorio.CodigoImpostoInfo
    Private _listaCodigoImposto As List(Of Talledex.UAU.Repositorio.CodigoImpostoInfo) = New List(Of Talledex.UAU.Repositorio.CodigoImpostoInfo)
    Private _listaItensProcesso As List(Of ItensProcessoPagamento) = New List(Of ItensProcessoPagamento)
    ''' <summary>
    ''' Installments of the process, filled by PreencherListaProcessoNaoEnviado or the Adicionar
    ''' methods and read by the beneficiary helpers and RetornarParcelaProcessoNaoEnviadoPelaChave.
    ''' </summary>
    Private _listaParcProc As List(Of Talledex.UAU.Repositorio.Parc_ProcInfo) = New List(Of Talledex.UAU.Repositorio.Parc_ProcInfo)
    Private _numRequisicaoCompra As Integer
    Private _controlarEstoque As Byte
    Private _acompanharEntrega As Byte
    Private _mesPlanejamento As Date
    Private _descontoAdiantamento As Double
    Private _totalLiquidoProcesso As Double
    ''' <summary>
    ''' Bank data per installment, keyed by Empresa_dbp, Obra_dbp, NumProc_dbp and NumParcProc_dbp;
    ''' every single-item add passes through PadronizarPreenchimentoDadosBancario first.
    ''' </summary>
    Private _listaDadosBancarioParcProc As List(Of Talledex.UAU.Repositorio.DadosBancarioParcProcInfo) = New List(Of Talledex.UAU.Repositorio.DadosBancarioParcProcInfo)
    Private _listaParcProcMedicao As New List(Of Talledex.UAU.Repositorio.ParcProcMedicaoInfo)
    Private _listaAcrescDesc As New List(Of Talledex.UAU.Repositorio.AcrescDesc_ProcInfo)
    Private _listaHistoricoProc As New List(Of Talledex.UAU.Repositorio.HistoricoProcessoInfo)
    Private _listaNotFiscProc As New List(Of Talledex.UAU.Repositorio.Notfisc_ProcInfo)
    Private _notaFiscProcMedicaoServico As New Talledex.UAU.Repositorio.Notfisc_ProcInfo
    ''' <summary>
    ''' Has no initializer and the constructor does not set it, so it stays Nothing until assigned,
    ''' unlike _notaFiscProcMedicaoServico.
    ''' </summary>
    Private _notaFiscProcMedicaoMaterial As Talledex.UAU.Repositorio.Notfisc_ProcInfo
    Private _listaAcrescDescMedicao As List(Of Talledex.UAU.Repositorio.AcresDescMedicaoInfo) = New List(Of Talledex.UAU.Repositorio.AcresDescMedicaoInfo)
    Private _listaAdiantamento As List(Of Talledex.UAU.Repositorio.AdiantamentoContratoInfo) = New List(Of Talledex.UAU.Repositorio.AdiantamentoContratoInfo)
    Private _DadosHistoricoDTEntrega As New List(Of Talledex.UAU.Repositorio.HistoricoDtEntregaInfo)
    Private _listaPatrimonio As List(Of Talledex.UAU.Repositorio.PatrimonioInfo) = New List(Of Talledex.UAU.Repositorio.PatrimonioInfo)
    Private _caixaObra As Talledex.UAU.Repositorio.CaixaObraInfo = New Talledex.UAU.Repositorio.CaixaObraInfo
    Private _ordemCompra As Talledex.UAU.Repositorio.OrdemCompraInfo = New Talledex.UAU.Repositorio.OrdemCompraInfo
    Private _listaItemOrdemCompra As List(Of Talledex.UAU.Repositorio.ItensOrdemCompraInfo) = New List(Of Talledex.UAU.Repositorio.ItensOrdemCompraInfo)
    Private _listaValoresParcelaPorSequencia As List(Of ValoresParcelaPorSequencia) = New List(Of ValoresParcelaPorSequencia)
    Private _listaValoresAcrecimoParcela As List(Of ValoresAcrescimoParcelaPorSequencia) = New List(Of ValoresAcrescimoParcelaPorSequencia)

#Region "Variaveis processo Vinculado"
    ''' <summary>
    ''' Holds other ProcessoPagamento instances, each with its own full set of lists, so linked
    ''' processes form a tree of independent objects.
    ''' </summary>
    Private _ListaProcessoVinculado As List(Of ProcessoPagamento) = New List(Of ProcessoPagamento)
    ''' <summary>
    ''' Nothing until procVinc is set; only _listaProcVinc is allocated.
    ''' </summary>
    Private _ProcVinc As Talledex.UAU.Repositorio.ProcVincInfo
    Private _listaProcVinc As List(Of Talledex.UAU.Repositorio.ProcVincInfo) = New List(Of Talledex.UAU.Repositorio.ProcVincInfo)
    Private _VincularDocFiscalTodosProcesso As Boolean
#End Region

    Private _HistoricoLancContabilDescNormalMed As String
    Private _CodigoDescrDesconto As String
    Private _OrigemDesconto As Integer

#End Region

#Region "Dados_proc"
    ''' <summary>
    ''' Public and parameterless, as COM creation needs; it allocates again every list the field
    ''' initializers already created, leaving _notaFiscProcMedicaoMaterial and _ProcVinc as Nothing.
    ''' </summary>
    Public Sub New()
        _ListaProcessoVinculado = New List(Of ProcessoPagamento)
        _DadosHistoricoDTEntrega = New List(Of Repositorio.HistoricoDtEntregaInfo)
        _listaAcrescDesc = New List(Of Repositorio.AcrescDesc_ProcInfo)
        _listaAcrescDescMedicao = New List(Of Repositorio.AcresDescMedicaoInfo)
        _listaAdiantamento = New List(Of Repositorio.AdiantamentoContratoInfo)
        _listaCodigoImposto = New List(Of Repositorio.CodigoImpostoInfo)
        _listaDadosBancarioParcProc = New List(Of Repositorio.DadosBancarioParcProcInfo)
        _listaDadosProc = New List(Of Repositorio.Dados_ProcInfo)
        _listaDadosProcParam = New List(Of Repositorio.DadosProcParamInfo)
        _listaHistoricoProc = New List(Of Repositorio.HistoricoProcessoInfo)
        _listaItemOrdemCompra = New List(Of Repositorio.ItensOrdemCompraInfo)
        _listaItensProcesso = New List(Of ItensProcessoPagamento)
        _listaNotFiscProc = New List(Of Repositorio.Notfisc_ProcInfo)
        _listaParcProc = New List(Of Repositorio.Parc_ProcInfo)
        _listaParcProcMedicao = New List(Of Repositorio.ParcProcMedicaoInfo)
        _listaPatrimonio = New List(Of Repositorio.PatrimonioInfo)
        _listaProcVinc = New List(Of Repositorio.ProcVincInfo)
        _listaValoresAcrecimoParcela = New List(Of ValoresAcrescimoParcelaPorSequencia)
        _listaValoresParcelaPorSequencia = New List(Of ValoresParcelaPorSequencia)
    End Sub

    Public Property Dados_proc() As Talledex.UAU.Repositorio.Dados_ProcInfo
        Get
            Return _dadosProc
        End Get
        Set(ByVal Value As Talledex.UAU.Repositorio.Dados_ProcInfo)
            _dadosProc = Value
        End Set
    End Property

    Public Property listaDadosProc() As List(Of Repositorio.Dados_ProcInfo)
        Get
            ' Each read runs Distinct with the element type's own equality and stores a new list
            ' in the field, so a list reference taken from an earlier read is no longer the stored
            ' one after the next read; add through AdicionarDadosProc instead.
            _listaDadosProc = _listaDadosProc.Distinct().ToList()
            Return _listaDadosProc
        End Get
        Set(ByVal value As List(Of Repositorio.Dados_ProcInfo))
            _listaDadosProc = value
        End Set
    End Property

    Public Sub AdicionarDadosProc(ByVal oDadosProc As Repositorio.Dados_ProcInfo)
        Try
            _listaDadosProc.Add(oDadosProc)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reloads an unsent process from the database: header rows, then installments, then bank data,
    ''' each through its own GerProcessoPagamento. Any failure is rethrown with its original stack,
    ''' and the lists cleared before the failure stay empty or partly filled.
    ''' </summary>
    Public Sub PreencherListaProcessoNaoEnviado(ByVal empresa As Int16, ByVal obra As String, ByVal numProcesso As Integer)

        Try
            ' Clearing first keeps rows of a previously loaded process from mixing with the new
            ' one.
            _listaDadosProc.Clear()
            _listaParcProc.Clear()
            _listaDadosBancarioParcProc.Clear()
            Using dados As New GerProcessoPagamento
                ' The loader's list replaces the field outright, so the earlier Clear matters only
                ' if this call throws.
                _listaDadosProc = dados.CarregarProcessoNaoEnviado(empresa, obra, numProcesso)
            End Using
            _listaParcProc.AddRange(PreencherListaParcelasPeloProcesso(empresa, obra, numProcesso))
            ' The called function clears _listaDadosBancarioParcProc again before returning, so
            ' AddRange appends into an empty list.
            _listaDadosBancarioParcProc.AddRange(PreencherListaDadosBancarioPeloProcesso(empresa, obra, numProcesso))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function PreencherListaParcelasPeloProcesso(empresa As Short, obra As String, numProcesso As Integer) As List(Of Repositorio.Parc_ProcInfo)
        Try
            Using dados As New GerProcessoPagamento
                Return dados.CarregarParcelasProcessoNaoEnviado(empresa, obra, numProcesso)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PreencherListaDadosBancarioPeloProcesso(empresa As Short, obra As String, numProcesso As Integer) As List(Of Repositorio.DadosBancarioParcProcInfo)
        Try
            ' This clears the stored bank data as a side effect even when the caller only wants
            ' the returned list.
            _listaDadosBancarioParcProc.Clear()
            Using dados As New GerProcessoPagamento
                Return dados.CarregarDadosBancarioParcelasProcessoNaoEnviado(empresa, obra, numProcesso)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ListaProcessosPreenchido() As Boolean
        Try
            ' The Catch covers a field set to Nothing through the setter, which makes Count throw;
            ' the method then reports False.
            Return _listaDadosProc.Count > 0
        Catch
            Return False
        End Try
    End Function

#End Region

#Region "DadosProcParam"

    Public Property DadosProcParam() As Talledex.UAU.Repositorio.DadosProcParamInfo
        Get
            Return _dadosProcParam
        End Get
        Set(ByVal Value As Talledex.UAU.Repositorio.DadosProcParamInfo)
            _dadosProcParam = Value
        End Set
    End Property

    Public Property listaDadosProcParam() As List(Of Repositorio.DadosProcParamInfo)
        Get
            Return _listaDadosProcParam
        End Get
        Set(ByVal value As List(Of Repositorio.DadosProcParamInfo))
            _listaDadosProcParam = value
        End Set
    End Property

    Public Sub AdicionarDadosProcParam(ByVal oDadosProcParam As Repositorio.DadosProcParamInfo)
        Try
            _listaDadosProcParam.Add(oDadosProcParam)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "CodigoImposto"

    Public Property CodigoImposto() As Talledex.UAU.Repositorio.CodigoImpostoInfo
        Get
            Return _codigoImposto
        End Get
        Set(ByVal Value As Talledex.UAU.Repositorio.CodigoImpostoInfo)
            _codigoImposto = Value
        End Set
    End Property

    Public Property listaCodigoImposto() As List(Of Repositorio.CodigoImpostoInfo)
        Get
            Return _listaCodigoImposto
        End Get
        Set(ByVal value As List(Of Repositorio.CodigoImpostoInfo))
            _listaCodigoImposto = value
        End Set
    End Property

    Public Sub AdicionarCodigoImposto(ByVal oCodigoImposto As Repositorio.CodigoImpostoInfo)
        Try
            _listaCodigoImposto.Add(oCodigoImposto)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "ListaItensProcesso"

    Public Property ListaItensProcesso() As List(Of ItensProcessoPagamento)
        Get
            Return _listaItensProcesso
        End Get
        Set(ByVal value As List(Of ItensProcessoPagamento))
            _listaItensProcesso = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new array copy, so changes to the array do not reach the list, though the items
    ''' inside are the same objects.
    ''' </summary>
    Public ReadOnly Property ListaItensProcVetor() As ItensProcessoPagamento()
        Get
            Return _listaItensProcesso.ToArray
        End Get
    End Property

    Public Sub AdicionarItensProcesso(ByVal itemProc As ItensProcessoPagamento)
        _listaItensProcesso.Add(itemProc)
    End Sub

    Public Sub limparItensProcesso()
        _listaItensProcesso.Clear()
    End Sub

#End Region

#Region "ListaParcelasProcesso"

    Public Property ListaParcProc() As List(Of Repositorio.Parc_ProcInfo)
        Get
            ' Same dedupe-and-replace behaviour as listaDadosProc: every read stores a new list.
            _listaParcProc = _listaParcProc.Distinct().ToList()
            Return _listaParcProc
        End Get
        Set(ByVal value As List(Of Repositorio.Parc_ProcInfo))
            _listaParcProc = value
        End Set
    End Property

    Public Property numRequisicaoCompra() As Integer
        Get
            Return _numRequisicaoCompra
        End Get
        Set(ByVal value As Integer)
            _numRequisicaoCompra = value
        End Set
    End Property


    Public Sub AdicionarParcProc(ByVal parcela As Repositorio.Parc_ProcInfo)
        _listaParcProc.Add(parcela)
    End Sub

    Public Sub AdicionarListaParcProc(parcelas As List(Of Repositorio.Parc_ProcInfo))
        ' No duplicate check on add; duplicates drop out only on the next ListaParcProc read, and
        ' only if the element type treats them as equal.
        _listaParcProc.AddRange(parcelas)
    End Sub

    Public Function ListaParcelasProcessoPreenchida() As Boolean
        Try
            Return _listaParcProc.Count > 0
        Catch
            Return False
        End Try

    End Function

#End Region

#Region "Credito Notas Servico"

    Public Property ControlarEstoque() As Byte
        Get
            Return _controlarEstoque
        End Get
        Set(ByVal Value As Byte)
            _controlarEstoque = Value
        End Set
    End Property

    Public Property AcompanharEntrega() As Byte
        Get
            Return _acompanharEntrega
        End Get
        Set(ByVal Value As Byte)
            _acompanharEntrega = Value
        End Set
    End Property

    Public Property MesPlanejamento() As Date
        Get
            Return _mesPlanejamento
        End Get
        Set(ByVal Value As Date)
            _mesPlanejamento = Value
        End Set
    End Property

    Public Property DescontoAdiantamento() As Double
        Get
            Return _descontoAdiantamento
        End Get
        Set(ByVal Value As Double)
            _descontoAdiantamento = Value
        End Set
    End Property

    Public Property TotalLiquidoProcesso() As Double
        Get
            Return _totalLiquidoProcesso
        End Get
        Set(ByVal Value As Double)
            _totalLiquidoProcesso = Value
        End Set
    End Property

#End Region

#Region "ListaDadosBancarioParcProc"

    Public Property ListaDadosBancarioParcProc() As List(Of Talledex.UAU.Repositorio.DadosBancarioParcProcInfo)
        Get
            ' Dedupes and replaces the stored list on each read, so use the Adicionar and Inserir
            ' methods rather than a list returned earlier.
            _listaDadosBancarioParcProc = _listaDadosBancarioParcProc.Distinct.ToList()
            Return _listaDadosBancarioParcProc
        End Get
        Set(ByVal Value As List(Of Talledex.UAU.Repositorio.DadosBancarioParcProcInfo))
            _listaDadosBancarioParcProc = Value
        End Set
    End Property

    Public Sub AdicionarDadosBancarioParcProc(ByVal dadosBancarios As Talledex.UAU.Repositorio.DadosBancarioParcProcInfo)
        ' Normalizes before storing but does not remove an existing row for the same installment;
        ' InserirDadosBancarioDeUmaParcelaProcesso does that removal first.
        _listaDadosBancarioParcProc.Add(PadronizarPreenchimentoDadosBancario(dadosBancarios))
    End Sub

    Public Sub AdicionarListaDadosBancarioParcProc(ByVal dadosBancarios As List(Of Talledex.UAU.Repositorio.DadosBancarioParcProcInfo))
        ' Iterates over a copy so a caller passing this object's own list does not modify the list
        ' it is enumerating; each item is normalized here and again inside
        ' AdicionarDadosBancarioParcProc, where trimming and upper-casing repeat on text already
        ' in that form.
        For Each itemDadosBanc In dadosBancarios.ToList
            AdicionarDadosBancarioParcProc(PadronizarPreenchimentoDadosBancario(itemDadosBanc))
        Next
    End Sub

    Private Sub RemoverDadosBancarioParcProc(ByVal dadosBancarios As Talledex.UAU.Repositorio.DadosBancarioParcProcInfo)
        Dim dadosBancariosRemover As List(Of Talledex.UAU.Repositorio.DadosBancarioParcProcInfo)
        ' Matches on the four key fields, with obra compared after trimming and upper-casing, so "
        ' ob01" and "OB01" count as the same installment.
        dadosBancariosRemover = _listaDadosBancarioParcProc.Where(Function(p) p.Empresa_dbp = dadosBancarios.Empresa_dbp _
                  AndAlso p.Obra_dbp.Trim.ToUpper = dadosBancarios.Obra_dbp.Trim.ToUpper _
                  AndAlso p.NumProc_dbp = dadosBancarios.NumProc_dbp _
                  AndAlso p.NumParcProc_dbp = dadosBancarios.NumParcProc_dbp).ToList
        ' The matches were materialized with ToList first because removing from
        ' _listaDadosBancarioParcProc while enumerating a live Where over it would throw.
        For Each itemDadosBanc In dadosBancariosRemover
            _listaDadosBancarioParcProc.Remove(itemDadosBanc)
        Next
    End Sub

    ''' <summary>
    ''' Fills blanks in one bank-data row in place and returns the same object. A DBNull person code
    ''' blanks the person, bank, agency and account; a DBNull bank blanks bank, agency and account;
    ''' otherwise agency and account become trimmed upper case, Nothing turning into an empty
    ''' string. Example: agency " 01a " becomes "01A".
    ''' </summary>
    Private Function PadronizarPreenchimentoDadosBancario(ByVal dadosBancarios As Talledex.UAU.Repositorio.DadosBancarioParcProcInfo) As Talledex.UAU.Repositorio.DadosBancarioParcProcInfo
        Try
            ' The person check runs first, so a row with both values DBNull takes this branch and
            ' returns before the bank check.
            If IsDBNull(dadosBancarios.CodPessoa_dbp) Then
                dadosBancarios.CodPessoa_dbp = 0
                dadosBancarios.Banco_dbp = 0
                dadosBancarios.Agencia_dbp = String.Empty
                dadosBancarios.Conta_dbp = String.Empty
                Return dadosBancarios
            End If
            If IsDBNull(dadosBancarios.Banco_dbp) Then
                dadosBancarios.Banco_dbp = 0
                dadosBancarios.Agencia_dbp = String.Empty
                dadosBancarios.Conta_dbp = String.Empty
                Return dadosBancarios
            End If
            dadosBancarios.Agencia_dbp = If(dadosBancarios.Agencia_dbp, String.Empty).Trim.ToUpper
            dadosBancarios.Conta_dbp = If(dadosBancarios.Conta_dbp, String.Empty).Trim.ToUpper
            Return dadosBancarios
        Catch ex As Exception
            ' Any exception yields a fresh default object instead of the input, and callers store
            ' that object in the list.
            Return New Talledex.UAU.Repositorio.DadosBancarioParcProcInfo
        End Try
    End Function

    ''' <summary>
    ''' Sets CodPesNovoBeneficiario_proc on every installment and returns False without changes when
    ''' there are no installments.
    ''' </summary>
    Public Function DefinirBeneficiarioIgualEmTodasParcelas(ByVal codNovoBeneficiario As Integer) As Boolean
        Try
            If Me.ListaParcelasProcessoPreenchida = False Then Return False
            For Each parcela In _listaParcProc
                parcela.CodPesNovoBeneficiario_proc = codNovoBeneficiario
            Next
            ' Passes only the person code, so bank, agency and account take the callee's defaults;
            ' its Boolean result is ignored and this method returns True once the loop finishes.
            DefinirDadosBancariosIguaisEmTodasParcelas(codNovoBeneficiario)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites person, bank, agency and account on every bank-data row. It refuses, returning
    ''' False, when the list is empty, codPessoa is 0 or less, banco is negative, or conta lacks a
    ''' hyphen: "1234-5" passes, "12345" does not. Agency gets no check.
    ''' </summary>
    Public Function DefinirDadosBancariosIguaisEmTodasParcelas(ByVal codPessoa As Integer, Optional ByVal banco As Short = 0, Optional ByVal agencia As String = "", Optional ByVal conta As String = "") As Boolean
        Try
            If Me.ListaDadosBancarioProcessoPreenchida = False OrElse codPessoa <= 0 OrElse banco < 0 OrElse conta.Contains("-") = False Then
                Return False
            End If
            ' Rows are changed in place; an exception partway, such as a Nothing agencia, returns
            ' False after the earlier rows were already changed.
            For Each itemDadosBanc In _listaDadosBancarioParcProc.ToList
                itemDadosBanc.CodPessoa_dbp = codPessoa
                itemDadosBanc.Banco_dbp = banco
                itemDadosBanc.Agencia_dbp = agencia.ToUpper.Trim
                itemDadosBanc.Conta_dbp = conta.ToUpper.Trim
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Function ListaDadosBancarioProcessoPreenchida() As Boolean
        Try
            Return _listaDadosBancarioParcProc.Count > 0
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the bank data for one installment; with no match FirstOrDefault returns Nothing, not
    ''' an empty object. Obra is compared upper-cased but untrimmed here, unlike
    ''' RemoverDadosBancarioParcProc.
    ''' </summary>
    Public Function RetornarDadosBancarioDaParcela(empresa As Short, obra As String, numProcesso As Integer, numParcela As Integer) As Talledex.UAU.Repositorio.DadosBancarioParcProcInfo
        Try
            Return _listaDadosBancarioParcProc.Where(Function(p) p.Empresa_dbp = empresa _
                                                         AndAlso p.Obra_dbp.ToUpper = obra.ToUpper _
                                                         AndAlso p.NumProc_dbp = numProcesso _
                                                         AndAlso p.NumParcProc_dbp = numParcela).FirstOrDefault
        Catch ex As Exception
            ' This filled default is returned only when the lookup throws, for example when a
            ' stored Obra_dbp or the obra argument is Nothing.
            Return New Talledex.UAU.Repositorio.DadosBancarioParcProcInfo(0, empresa, obra, numProcesso, numParcela, 0, 0, String.Empty, String.Empty)
        End Try
    End Function

    ''' <summary>
    ''' True when every installment has beneficiary 0, or all share the first installment's code.
    ''' Trace: codes 0,0,0 give 3 empty of 3, so True; 5,5,5 give 3 matches of 3, so True; 0,5,5
    ''' compare against 0 and find 1 of 3, so False; 5,0,5 find 2 of 3, so False.
    ''' </summary>
    Public Function BeneficiariosSaoIguaisNasParcelas() As Boolean
        Try
            If Me.ListaParcelasProcessoPreenchida = False Then Return False
            Dim contador As Integer
            ''Conta se todos os beneficiarios estão iguais à primeira
            contador = _listaParcProc.Count
            ' Zero stands for no new beneficiary; if every installment is zero the set counts as
            ' uniform.
            Dim existeCamposVazios As Integer = _listaParcProc.Where(Function(p) p.CodPesNovoBeneficiario_proc = 0).Count
            ''Se todos os beneficiários forem null
            If contador = existeCamposVazios Then Return True
            ''Se todos os beneficiários forem diferentes de null, todos têm que ser iguais à primeira parcela
            Dim codNovoBeneficiario As Integer = 0
            ' Mixing zero and non-zero codes always fails below, because the first code, zero or
            ' not, must match every installment.
            codNovoBeneficiario = _listaParcProc(0).CodPesNovoBeneficiario_proc
            Dim contParcProcIgual As Integer = (From p In _listaParcProc Where p.CodPesNovoBeneficiario_proc = codNovoBeneficiario).ToList.Count
            Return (contador = contParcProcIgual)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like BeneficiariosSaoIguaisNasParcelas over bank data: True when every row has bank 0,
    ''' or every row equals the first in bank, agency and account. The person code is not compared,
    ''' and a Nothing agency or account throws and yields False.
    ''' </summary>
    Public Function DadosBancariosSaoIguaisNasParcelas() As Boolean
        Try
            If Me.ListaDadosBancarioProcessoPreenchida = False Then Return False
            Dim contador As Integer
            ' ''Conta se todos os bancos estão iguais ao primeiro
            contador = _listaDadosBancarioParcProc.Count
            ' Rows with bank 0 count as empty; example: banks 0,0 give 2 of 2, so True, while
            ' 0,341 compare against bank 0 and find 1 of 2, so False.
            Dim existeCamposVazios As Integer = _listaDadosBancarioParcProc.Where(Function(p) p.Banco_dbp = 0).Count
            ' ''Se todos os Dados Bancarios forem 0
            If contador = existeCamposVazios Then Return True
            ' ''Se todos os Dados Bancarios forem diferentes de 0, todos tem que ser iguais ao primeira parcela
            Dim dadosBancarioNovo As New Talledex.UAU.Repositorio.DadosBancarioParcProcInfo
            ' The New object created on the line above is discarded; the first stored row becomes
            ' the reference.
            dadosBancarioNovo = _listaDadosBancarioParcProc.Item(0)
            ' Agency and account are compared trimmed and upper-cased, so "12-3 " and "12-3"
            ' match.
            Dim contParcProcIgual As Integer = _listaDadosBancarioParcProc.
                Where(Function(p) p.Banco_dbp = dadosBancarioNovo.Banco_dbp _
                      AndAlso p.Agencia_dbp.Trim.ToUpper = dadosBancarioNovo.Agencia_dbp.Trim.ToUpper _
                      AndAlso p.Conta_dbp.Trim.ToUpper = dadosBancarioNovo.Conta_dbp.Trim.ToUpper).Count
            Return (contador = contParcProcIgual)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads installments for a group through GerProcessoPagamento without storing them in this
    ''' object.
    ''' </summary>
    Public Function RetornarListaParcelasPeloGrupo(empresa As Short, grupo As String) As List(Of Repositorio.Parc_ProcInfo)
        Try
            Using dados As New GerProcessoPagamento
                Return dados.CarregarParcelasProcessoAgrupado(empresa, grupo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarParcelaProcessoNaoEnviadoPelaChave(empresa As Short, obra As String, numProcesso As Integer, numParcela As Integer) As Repositorio.Parc_ProcInfo
        Try
            ' Returns a blank installment without querying when the list is empty or already holds
            ' an installment with this key (obra compared trimmed and upper-cased); only otherwise
            ' does it load from the database.
            If Me.ListaParcelasProcessoPreenchida = False _
                    OrElse _listaParcProc.Where(Function(p) p.Empresa_proc = empresa _
                    AndAlso p.Obra_Proc.Trim.ToUpper = obra.Trim.ToUpper _
                    AndAlso p.Num_Proc = numProcesso AndAlso p.NumParc_Proc = numParcela).Count > 0 Then Return New Repositorio.Parc_ProcInfo
            Using dados As New GerProcessoPagamento
                Return dados.CarregarParcelaProcessoNaoEnviadoPelaChave(empresa, obra, numProcesso, numParcela)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the bank data of one installment: builds a row from the arguments, removes every
    ''' stored row with the same key, then adds the new row normalized. Returns False without
    ''' changes when company, process or installment is 0 or less or obra is empty.
    ''' </summary>
    Public Function InserirDadosBancarioDeUmaParcelaProcesso(empresa As Short, obra As String, numProcesso As Integer, numParcela As Integer, codPesNovo As Integer, bancoNovo As Short, agenciaNova As String, contaNova As String) As Boolean
        Try
            ' A Nothing obra passes the String.Empty comparison, since VB treats Nothing as equal
            ' to an empty string here, and then fails inside the removal, returning False.
            If empresa <= 0 OrElse obra = String.Empty OrElse numProcesso <= 0 OrElse numParcela <= 0 Then Return False
            Dim dadosBanc As New Talledex.UAU.Repositorio.DadosBancarioParcProcInfo
            dadosBanc.Empresa_dbp = empresa
            dadosBanc.Obra_dbp = obra
            dadosBanc.NumProc_dbp = numProcesso
            dadosBanc.NumParcProc_dbp = numParcela
            dadosBanc.CodPessoa_dbp = codPesNovo
            dadosBanc.Banco_dbp = bancoNovo
            dadosBanc.Agencia_dbp = agenciaNova
            ' Agency and account are stored as given here and trimmed and upper-cased by
            ' PadronizarPreenchimentoDadosBancario during the add.
            dadosBanc.Conta_dbp = contaNova
            ''remove o objeto da lista
            RemoverDadosBancarioParcProc(dadosBanc)
            ''adiciona o novo objeto na lista
            AdicionarDadosBancarioParcProc(dadosBanc)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region


#Region "Parcelas Processo Medicao"

    Public Property ListaParcProcMedicao() As List(Of Talledex.UAU.Repositorio.ParcProcMedicaoInfo)
        Get
            Return _listaParcProcMedicao
        End Get
        Set(ByVal value As List(Of Talledex.UAU.Repositorio.ParcProcMedicaoInfo))
            _listaParcProcMedicao = value
        End Set
    End Property

    Public Sub AdicionarParcProcMedicao(ByVal parcela As Talledex.UAU.Repositorio.ParcProcMedicaoInfo)
        _listaParcProcMedicao.Add(parcela)
    End Sub

    ''' <summary>
    ''' Builds a measurement installment from an ordinary installment, taking contract, measurement
    ''' and type from the arguments and every other field from the installment.
    ''' </summary>
    Public Sub AdicionarParcProcMedicaoPorParcProc(parcela As Repositorio.Parc_ProcInfo, contrato As Integer, medicao As Integer, tipo As Byte)
        Dim parcelaProcMedicionInfo As New Talledex.UAU.Repositorio.ParcProcMedicaoInfo
        parcelaProcMedicionInfo.Empresa_Proc = parcela.Empresa_proc
        parcelaProcMedicionInfo.Contrato_Proc = contrato
        parcelaProcMedicionInfo.CodMed_Proc = medicao
        parcelaProcMedicionInfo.Num_Proc = parcela.Num_Proc
        parcelaProcMedicionInfo.NumParc_Proc = parcela.NumParc_Proc
        parcelaProcMedicionInfo.DtVencParc_Proc = parcela.DtVencParc_Proc
        parcelaProcMedicionInfo.DtPagParc_Proc = parcela.DtPagParc_Proc
        parcelaProcMedicionInfo.ChqNome_Proc = parcela.ChqNome_Proc
        parcelaProcMedicionInfo.ValorParc_Proc = parcela.ValorParc_Proc
        parcelaProcMedicionInfo.AcrescParc_Proc = parcela.AcrescParc_Proc
        parcelaProcMedicionInfo.DescParc_Proc = parcela.DescParc_Proc
        ' The installment's StatusParc_proc feeds the measurement row's Status_proc.
        parcelaProcMedicionInfo.Status_proc = parcela.StatusParc_proc
        parcelaProcMedicionInfo.Tipo_proc = tipo
        _listaParcProcMedicao.Add(parcelaProcMedicionInfo)
    End Sub

#End Region

#Region "Descontos Procesos"

    Public Property listaAcrescDesc() As List(Of Talledex.UAU.Repositorio.AcrescDesc_ProcInfo)
        Get
            Return _listaAcrescDesc
        End Get
        Set(ByVal Value As List(Of Talledex.UAU.Repositorio.AcrescDesc_ProcInfo))
            _listaAcrescDesc = Value
        End Set
    End Property

    Public Sub AdicionarDescontoProcesso(ByVal desconto As Talledex.UAU.Repositorio.AcrescDesc_ProcInfo)
        _listaAcrescDesc.Add(desconto)
    End Sub

#End Region

#Region "Historico Processo"

    Public Property listaHistoricoProc() As List(Of Talledex.UAU.Repositorio.HistoricoProcessoInfo)
        Get
            Return _listaHistoricoProc
        End Get
        Set(ByVal Value As List(Of Talledex.UAU.Repositorio.HistoricoProcessoInfo))
            _listaHistoricoProc = Value
        End Set
    End Property

    Public Sub AdicionarHistoricoProcesso(historico As Talledex.UAU.Repositorio.HistoricoProcessoInfo)
        _listaHistoricoProc.Add(historico)
    End Sub

#End Region

#Region "Nota Fiscal Processo"

    Public Property listaNotFiscProc() As List(Of Talledex.UAU.Repositorio.Notfisc_ProcInfo)
        Get
            Return _listaNotFiscProc
        End Get
        Set(ByVal Value As List(Of Talledex.UAU.Repositorio.Notfisc_ProcInfo))
            _listaNotFiscProc = Value
        End Set
    End Property


    Public Property NotaFiscProcMedicaoServico() As Talledex.UAU.Repositorio.Notfisc_ProcInfo
        Get
            Return _notaFiscProcMedicaoServico
        End Get
        Set(ByVal Value As Talledex.UAU.Repositorio.Notfisc_ProcInfo)
            _notaFiscProcMedicaoServico = Value
        End Set
    End Property

    Public Property NotaFiscProcMedicaoMaterial() As Talledex.UAU.Repositorio.Notfisc_ProcInfo
        Get
            Return _notaFiscProcMedicaoMaterial
        End Get
        Set(ByVal Value As Talledex.UAU.Repositorio.Notfisc_ProcInfo)
            _notaFiscProcMedicaoMaterial = Value
        End Set
    End Property

    Public Sub AdicionarNotFiscProc(notaProc As Repositorio.Notfisc_ProcInfo)
        _listaNotFiscProc.Add(notaProc)
    End Sub

#End Region

#Region "Acrescimo Desconto Medicao Processo"

    Public Property listaAcrescDescMedicao() As List(Of Talledex.UAU.Repositorio.AcresDescMedicaoInfo)
        Get
            Return _listaAcrescDescMedicao
        End Get
        Set(ByVal Value As List(Of Talledex.UAU.Repositorio.AcresDescMedicaoInfo))
            _listaAcrescDescMedicao = Value
        End Set
    End Property

    Public Sub AdicionarAcrescDescMedicaoProcesso(infoAcDesc As Repositorio.AcresDescMedicaoInfo)
        _listaAcrescDescMedicao.Add(infoAcDesc)
    End Sub

#End Region

#Region "Adiantamentos"

    Public Property listaAdiantamento() As List(Of Talledex.UAU.Repositorio.AdiantamentoContratoInfo)
        Get
            Return _listaAdiantamento
        End Get
        Set(ByVal Value As List(Of Talledex.UAU.Repositorio.AdiantamentoContratoInfo))
            _listaAdiantamento = Value
        End Set
    End Property

    Public Sub AdicionarAdiantamento(ByVal adiantamento As Talledex.UAU.Repositorio.AdiantamentoContratoInfo)
        _listaAdiantamento.Add(adiantamento)
    End Sub

#End Region

#Region "HistoricoDTEntrega"

    Public Property DadosHistoricoDTEntrega() As List(Of Talledex.UAU.Repositorio.HistoricoDtEntregaInfo)
        Get
            Return _DadosHistoricoDTEntrega
        End Get
        Set(ByVal value As List(Of Talledex.UAU.Repositorio.HistoricoDtEntregaInfo))
            _DadosHistoricoDTEntrega = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the whole delivery-date history with the rows of the first table of the given
    ''' object's DataSet, converted by DataSetConverter; the Info overload below appends one entry
    ''' instead.
    ''' </summary>
    Public Sub AdicionarHistoricoDTEntrega(ByVal historico As Talledex.UAU.Repositorio.HistoricoDtEntrega)
        Try
            Dim converter As New DataSetConverter
            ' The CType repeats the parameter's own type, so the cast itself cannot fail; an
            ' object whose DataSet has no tables throws when Tables(0) is read.
            _DadosHistoricoDTEntrega = converter.DataTableToList(Of Talledex.UAU.Repositorio.HistoricoDtEntregaInfo)(CType(historico, Repositorio.HistoricoDtEntrega).GetDataSet.Tables(0))
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends one entry to the current list, which may have been replaced earlier by the DataSet
    ''' overload.
    ''' </summary>
    Public Sub AdicionarHistoricoDTEntrega(ByVal historico As Talledex.UAU.Repositorio.HistoricoDtEntregaInfo)
        Try
            _DadosHistoricoDTEntrega.Add(historico)
        Catch
            Throw
        End Try
    End Sub

#End Region

#Region "Patrimonio"

    Public Property listaPatrimonio() As List(Of Talledex.UAU.Repositorio.PatrimonioInfo)
        Get
            Return _listaPatrimonio
        End Get
        Set(ByVal Value As List(Of Talledex.UAU.Repositorio.PatrimonioInfo))
            _listaPatrimonio = Value
        End Set
    End Property

    Public Sub AdicionarPatrimonio(ByVal patrimonio As Talledex.UAU.Repositorio.PatrimonioInfo)
        _listaPatrimonio.Add(patrimonio)
    End Sub

#End Region

#Region "Funçoes Proc"

    ''' <summary>
    ''' Each item's QtdeProc_Item × ValUnitProc_Item + ValDiferenca_Item passes through
    ''' MetodosGerais.ArredN with argument 2 before the sum, so that call applies per item, not to
    ''' the total. Example: items 2 × 10.5 − 0.25 and 1 × 4 + 0 give 20.75 and 4, summing to 24.75.
    ''' An empty list gives 0.
    ''' </summary>
    Public Function totalItensProcesso() As Double
        Return _listaItensProcesso.Sum(Function(x) MetodosGerais.ArredN(x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item +
                                                                                       x.Itens_proc.ValDiferenca_Item, 2))
    End Function

    ''' <summary>
    ''' Adds valDiferenca to the last item's difference, which changes that item's share in
    ''' totalItensProcesso; example: difference 0.01 plus −0.03 becomes −0.02. With no items
    ''' LastOrDefault gives Nothing and the access throws.
    ''' </summary>
    Public Sub atualizarValDiferenca(valDiferenca As Double)
        _listaItensProcesso.LastOrDefault.Itens_proc.ValDiferenca_Item += valDiferenca
    End Sub

#End Region

#Region "CaixaObra"

    Public Property DadosCaixaObra() As Talledex.UAU.Repositorio.CaixaObraInfo
        Get
            Return _caixaObra
        End Get
        Set(ByVal value As Talledex.UAU.Repositorio.CaixaObraInfo)
            _caixaObra = value
        End Set
    End Property

#End Region

#Region "Ordem Compra"

    Public Property DadosOrdemCompra() As Talledex.UAU.Repositorio.OrdemCompraInfo
        Get
            Return _ordemCompra
        End Get
        Set(ByVal value As Talledex.UAU.Repositorio.OrdemCompraInfo)
            _ordemCompra = value
        End Set
    End Property


#Region "Item Ordem Compra"

    Public Property ListaItemOrdemCompra() As List(Of Talledex.UAU.Repositorio.ItensOrdemCompraInfo)
        Get
            Return _listaItemOrdemCompra
        End Get
        Set(ByVal value As List(Of Talledex.UAU.Repositorio.ItensOrdemCompraInfo))
            _listaItemOrdemCompra = value
        End Set
    End Property

    Public Sub AdicionarItemOrdemCompra(itemOrdem As Repositorio.ItensOrdemCompraInfo)
        _listaItemOrdemCompra.Add(itemOrdem)
    End Sub

#End Region

#End Region

#Region "Valores Parcela por Sequencia"

    Public Property ListaValoresParcelaPorSequencia() As List(Of ValoresParcelaPorSequencia)
        Get
            Return _listaValoresParcelaPorSequencia
        End Get
        Set(ByVal value As List(Of ValoresParcelaPorSequencia))
            _listaValoresParcelaPorSequencia = value
        End Set
    End Property

    Public Sub AdicionarValorParcelaPorSequencia(ByVal valorParcela As ValoresParcelaPorSequencia)
        _listaValoresParcelaPorSequencia.Add(valorParcela)
    End Sub

    Public Property ListaValoresAcrecimoParcela() As List(Of ValoresAcrescimoParcelaPorSequencia)
        Get
            Return _listaValoresAcrecimoParcela
        End Get
        Set(ByVal value As List(Of ValoresAcrescimoParcelaPorSequencia))
            _listaValoresAcrecimoParcela = value
        End Set
    End Property

    Public Sub AdicionarValorAcrescimoParcelaPorSequencia(ByVal dadosAcrescimo As ValoresAcrescimoParcelaPorSequencia)
        _listaValoresAcrecimoParcela.Add(dadosAcrescimo)
    End Sub

#End Region


#Region "Variáveis Proc Vinc"

    ''' <summary>
    ''' Linked processes are full ProcessoPagamento instances; this list is the same one returned by
    ''' BuscarProcessoVinculado and counted by CountProcessoVinculado.
    ''' </summary>
    Public Property ListaProcessoVinculado() As List(Of ProcessoPagamento)
        Get
            Return _ListaProcessoVinculado
        End Get
        Set(ByVal Value As List(Of ProcessoPagamento))
            _ListaProcessoVinculado = Value
        End Set
    End Property

    Public Sub AdicionarProcessoVinculado(ByVal oProcessoVinculado As ProcessoPagamento)
        _ListaProcessoVinculado.Add(oProcessoVinculado)
    End Sub

    Public Sub LimparProcessoVinculado()
        _ListaProcessoVinculado.Clear()
    End Sub

    Public Function BuscarProcessoVinculado() As List(Of ProcessoPagamento)
        Return _ListaProcessoVinculado
    End Function

    Public Function CountProcessoVinculado() As Integer
        Return _ListaProcessoVinculado.Count
    End Function


#Region "Variaveis Proc Vinc"

    Public Property procVinc() As Talledex.UAU.Repositorio.ProcVincInfo
        Get
            Return _ProcVinc
        End Get
        Set(ByVal Value As Talledex.UAU.Repositorio.ProcVincInfo)
            _ProcVinc = Value
        End Set
    End Property

    Public Property listaProcVinc() As List(Of Talledex.UAU.Repositorio.ProcVincInfo)
        Get
            Return _listaProcVinc
        End Get
        Set(ByVal value As List(Of Talledex.UAU.Repositorio.ProcVincInfo))
            _listaProcVinc = value
        End Set
    End Property

    Public Sub AdicionarProcVinc(ByVal oProcVinc As Talledex.UAU.Repositorio.ProcVincInfo)
        Try
            _listaProcVinc.Add(oProcVinc)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Property vincularDocFiscalTodosProcesso() As Boolean
        Get
            Return _VincularDocFiscalTodosProcesso
        End Get
        Set(ByVal Value As Boolean)
            _VincularDocFiscalTodosProcesso = Value
        End Set
    End Property

#End Region

    Public Property HistoricoLancContabilDescNormalMed() As String
        Get
            Return _HistoricoLancContabilDescNormalMed
        End Get
        Set(ByVal Value As String)
            _HistoricoLancContabilDescNormalMed = Value
        End Set
    End Property

    Public Property CodigoDescrDesconto() As String
        Get
            Return _CodigoDescrDesconto
        End Get
        Set(ByVal Value As String)
            _CodigoDescrDesconto = Value
        End Set
    End Property

    Public Property OrigemDesconto() As Integer
        Get
            Return _OrigemDesconto
        End Get
        Set(ByVal Value As Integer)
            _OrigemDesconto = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Passes the current bank-data list to the loader and is True only when it returns as many
    ''' rows as the list holds; any exception, including from the database, yields False.
    ''' </summary>
    Public Function Valido() As Boolean
        Try
            Dim rVal As Boolean = False

            Using dados As New GerProcessoPagamento
                rVal = dados.CarregarParcelaProcessoNaoEnviadoPelaLista(_listaDadosBancarioParcProc).Count = _listaDadosBancarioParcProc.Count
            End Using

            Return rVal
        Catch
            Return False
        End Try
    End Function

End Class
