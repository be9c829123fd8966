' Turns a supplier's credit from material returns into discounts on payment processes. It works
' out how much credit can be used, builds the DescontoProcessoPagamento that carries it, writes
' credit and debit entries to the return statement (ExtratoDevolucaoMaterial), links those entries
' to process discounts, and emails the supplier about each movement. State lives in instance
' fields: the current CreditoFornecedorDTO, the shared statement record and its info object, and
' two lists filled by PrepararListaExtratoExclusao and read by ExcluirExtratoDevolucaoMaterial,
' AlterarControleEmail and the list-based email routines. InicializarObjDescontoCreditoFornecedor
' resets all of this state, and both the constructor and MontarDescontoCreditoFornecedor call it.
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports System.Text
''' <summary>
''' Exposed to COM, so callers create it through the parameterless constructor and then drive it
''' step by step through its public members and shared fields.
''' </summary>
<ComClass()>
Public Class DescontoCreditoDevolucao


#Region "COM Support"
    ' A creatable COM class must have a Public Sub New() 
    ' with no parameters, otherwise, the class will not be 
    ' registered in the COM registry and cannot be created 
    ' via CreateObject.
    Public Sub New()
        MyBase.New()
        ' Creates the DTO, both lists and the statement objects up front, so later members can use
        ' them without null checks.
        InicializarObjDescontoCreditoFornecedor()
    End Sub
#End Region

#Region "Atributos"
    ''' <summary>
    ''' Fixed description written on every discount built by MontarDadosDesconto.
    ''' </summary>
    Private Const DescricaoDescontoCredito As String = "Desconto de crédito de devolução de material."

    ''' <summary>
    ''' The discount most recently produced by MontarDescontoCreditoFornecedor; it is reset to an
    ''' empty object whenever the state is reinitialised.
    ''' </summary>
    Private _oDescontoCreditoFornecedor As DescontoProcessoPagamento
    ''' <summary>
    ''' Shared manager used for every balance query and for the credit-per-process lookups in this
    ''' class, except CalcularValorDesconto, which creates its own.
    ''' </summary>
    Private oGerDevolucaoMaterial As New GerDevolucaoMaterial
    Private _oCreditoFornecedorDTO As CreditoFornecedorDTO
    ''' <summary>
    ''' Discount lines collected by PrepararListaExtratoExclusao, one for each statement entry that
    ''' can be removed; the email and validation routines read it, and ValidarSaldoComFornecedor
    ''' clears it on failure.
    ''' </summary>
    Private _listaDTO As List(Of CreditoFornecedorDTO)
    ''' <summary>
    ''' Statement entries queued for deletion by PrepararListaExtratoExclusao and deleted by
    ''' ExcluirExtratoDevolucaoMaterial.
    ''' </summary>
    Private _listaExtratoDevolucao As List(Of ExtratoDevolucaoMaterialInfo)
    ''' <summary>
    ''' Its values are written into DescontoProcessoPagamento.tipoInterno; built discounts always
    ''' use interno.
    ''' </summary>
    Private Enum TipoExtIntDesconto
        externo = 0
        interno = 1
    End Enum
    Private Enum TipoDesconto
        normal = 0
        vinculado = 1
    End Enum
    ''' <summary>
    ''' Tells AlterarDebitoExtratoDevolucao whether the given value replaces the stored amount or is
    ''' added to it.
    ''' </summary>
    Public Enum TipoAlteracaoDescontoExtrato
        substituicao = 0
        incremento = 1
    End Enum

    ''' <summary>
    ''' Shared statement record and data object. PreencherExtratoDevolucao (the Sub form) fills the
    ''' info, and InserirExtratoDevolucao or AlterarExtratoDevolucao then writes it, so that order
    ''' must be kept.
    ''' </summary>
    Private oExtratoDevolucao As New ExtratoDevolucaoMaterial
    Private oExtratoDevolucaoInfo As New ExtratoDevolucaoMaterialInfo
#End Region

#Region "Propriedades e Métodos"
    Public Property oDescontoCreditoFornecedor As DescontoProcessoPagamento
        Get
            Return _oDescontoCreditoFornecedor
        End Get
        Set(ByVal value As DescontoProcessoPagamento)
            _oDescontoCreditoFornecedor = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only view of the same object exposed by oDescontoCreditoFornecedor.
    ''' </summary>
    ReadOnly Property DescontoCreditoFornecedor As DescontoProcessoPagamento
        Get
            Return oDescontoCreditoFornecedor
        End Get
    End Property
    ''' <summary>
    ''' Replaces the current discount, DTO, statement objects and both lists with new empty ones,
    ''' discarding anything collected earlier; exceptions are rethrown.
    ''' </summary>
    Public Sub InicializarObjDescontoCreditoFornecedor()
        Try
            oDescontoCreditoFornecedor = New DescontoProcessoPagamento
            _oCreditoFornecedorDTO = New CreditoFornecedorDTO
            oExtratoDevolucao = New ExtratoDevolucaoMaterial
            oExtratoDevolucaoInfo = New ExtratoDevolucaoMaterialInfo

            _listaDTO = New List(Of CreditoFornecedorDTO)
            _listaExtratoDevolucao = New List(Of ExtratoDevolucaoMaterialInfo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Property oCreditoFornecedorDTO As CreditoFornecedorDTO
        Get
            Return _oCreditoFornecedorDTO
        End Get
        Set(value As CreditoFornecedorDTO)
            _oCreditoFornecedorDTO = value
        End Set
    End Property
    Private ReadOnly Property listaDTO As List(Of CreditoFornecedorDTO)
        Get
            Return _listaDTO
        End Get
    End Property
    ReadOnly Property ListaExtratoDevMat As List(Of ExtratoDevolucaoMaterialInfo)
        Get
            Return _listaExtratoDevolucao
        End Get
    End Property
    ''' <summary>
    ''' Calculates the usable credit for the supplier, resets all instance state, then stores
    ''' supplier and discount in the fresh DTO so that ValidarSaldoComFornecedor can check it
    ''' afterwards.
    ''' </summary>
    Public Function MontarDescontoCreditoFornecedor(codigoFornecedor As Integer, valorProcesso As Double, Optional empresa As Integer = 0) As DescontoProcessoPagamento
        Dim oDescontoRetorno As DescontoProcessoPagamento = New DescontoProcessoPagamento
        Try
            Dim valorDesconto As Double = 0
            ' The calculation runs before the reset, so it does not depend on any state left by
            ' earlier calls.
            valorDesconto = CalcularValorDesconto(valorProcesso, codigoFornecedor, empresa)

            ' Clears the lists and DTO from any earlier operation; anything queued by
            ' PrepararListaExtratoExclusao is lost here.
            InicializarObjDescontoCreditoFornecedor()
            oCreditoFornecedorDTO.CodigoFornecedor = codigoFornecedor
            oCreditoFornecedorDTO.valorDesconto = valorDesconto

            ' With no usable credit an empty DescontoProcessoPagamento is returned, and the
            ' property keeps the blank object created by the reset.
            If Not valorDesconto.Equals(0) Then
                oDescontoRetorno = MontarDadosDesconto(valorDesconto)
                oDescontoCreditoFornecedor = oDescontoRetorno
            End If

            Return oDescontoRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds a standalone discount that is internal, normal (not linked), fixed, automatic for
    ''' purchase requests and flagged as supplier credit; it touches no instance state.
    ''' </summary>
    Public Function MontarDadosDesconto(valorDesconto As Double) As DescontoProcessoPagamento
        Dim oDescontoRetorno As DescontoProcessoPagamento = New DescontoProcessoPagamento
        Try
            oDescontoRetorno.descricao = DescricaoDescontoCredito
            ' Due date and extension date both take the current date and time.
            oDescontoRetorno.dataVencimento = Date.Now
            oDescontoRetorno.dataProrrogacao = Date.Now
            oDescontoRetorno.tipoDesconto = TipoDesconto.normal
            oDescontoRetorno.valorDesconto = valorDesconto
            oDescontoRetorno.tipoInterno = TipoExtIntDesconto.interno
            oDescontoRetorno.descontoCreditoFornecedor = True
            oDescontoRetorno.descontoFixo = 1
            oDescontoRetorno.descontoAutomaticoReqCompra = 1
            Return oDescontoRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Loads the linked-type discount for this company, obra, process and return, records the given
    ''' statement number on it and saves it, so the discount points at its statement entry.
    ''' </summary>
    Public Sub VincularDescCreditoDevExtratoDev(empresa As Integer, obra As String, processo As Integer, devolucao As Integer, NumEdm_acd As Integer)
        Dim oAcrescentandoDescontoProc As AcrescDesc_Proc = New AcrescDesc_Proc
        Dim oAcrescentandoDescontoProcInfo As AcrescDesc_ProcInfo
        Try
            ' The -1 argument and TipoDesconto.vinculado select which discount row is loaded; the
            ' loaded row is then edited in place.
            oAcrescentandoDescontoProc.ConsultarAcrescDescProc(empresa, obra, processo, devolucao, -1, TipoDesconto.vinculado)
            oAcrescentandoDescontoProcInfo = oAcrescentandoDescontoProc.GetInfoData
            oAcrescentandoDescontoProcInfo.NumEdm_acd = NumEdm_acd
            oAcrescentandoDescontoProc.Alter(oAcrescentandoDescontoProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes the shared info prepared by PreencherExtratoDevolucao (Sub form) as a new statement
    ''' entry and returns the value from Insert.
    ''' </summary>
    Public Function InserirExtratoDevolucao() As Integer
        oExtratoDevolucao = New ExtratoDevolucaoMaterial
        Try
            Return oExtratoDevolucao.Insert(oExtratoDevolucaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Inserts a standalone entry built by the Function form of PreencherExtratoDevolucao; the
    ''' shared info is left untouched.
    ''' </summary>
    Public Function InserirDebitoExtratoDevolucao(codigoFornecedor As Integer, dataCadastro As Date, usuarioLogado As String, valor As Double, tipoMovimento As EnTipoMovimento) As Integer
        oExtratoDevolucao = New ExtratoDevolucaoMaterial
        Try
            Return oExtratoDevolucao.Insert(PreencherExtratoDevolucao(codigoFornecedor, dataCadastro, usuarioLogado, valor, tipoMovimento))
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Finds the credit-discount rows of a process that are joined to statement entries and queues
    ''' for deletion the entries used by no other process. A parcela of 0 covers every installment;
    ''' any other value restricts the query to that installment.
    ''' </summary>
    Public Sub PrepararListaExtratoExclusao(empresa As Integer, obra As String, numProcesso As Integer, parcela As Integer)
        Dim oAcrescentandoDescontoProc As AcrescDesc_Proc = New AcrescDesc_Proc
        Dim oProc As Dados_Proc = New Dados_Proc
        Dim condicao As String = String.Empty
        Try
            ' Single quotes in obra are doubled before being placed in the SQL text; empresa and
            ' numProcesso are integers and go in as they are.
            condicao = String.Format("SELECT Empresa_acd, NumProc_acd, Obra_acd, Valor_acd, CodForn_edm, NumEdm_acd, NumParc_acd 
                    FROM ExtratoDevolucaoMaterial 
                    INNER JOIN AcrescDesc_Proc 
                    ON Num_edm = NumEdm_acd  
                    WHERE Empresa_acd = {0} 
                    AND Obra_acd = '{1}' 
                    AND NumProc_acd = {2} 
                    AND Tipo_acd = 1 
                    AND Modo_Acd = 0 ", empresa, Replace(obra, "'", "''"), numProcesso)
            ' Adds an installment filter only when a specific installment was asked for.
            If parcela <> 0 Then condicao &= String.Format(" AND NumParc_acd = {0} ", parcela)

            With oAcrescentandoDescontoProc
                .loadDefaultView(condicao)

                If .RowCount > 0 Then
                    ' The process row supplies the supplier check and the purchase order written
                    ' into each DTO; if it is missing, the method throws.
                    oProc.LoadByPrimaryKey(empresa, numProcesso, obra)
                    If oProc.RowCount = 0 Then Throw New Exception("Não foi possível localizar o processo.")

                    oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(oProc.CodForn_Proc, empresa)

                    Do While Not .DefaultView.EOF
                        ' An entry whose grouped (company, obra, process) count is 1 belongs only
                        ' to this process. Entries shared with other processes are skipped, so
                        ' their statement rows survive.
                        If ConsultarQtdeProcessosVinculadoExtratoDevolucao(.NumEdm_acd) = 1 Then 'Rodando apenas quando não tem vinculo com outros processos, exluindo só tem que excluir se tiver vinculo com o processo atual, exclui só o desconto
                            Dim qtdParc As Integer = 1
                            If parcela <> 0 Then
                                ' With a specific installment, the entry must also be tied to no
                                ' more than one installment. For example, an entry used by
                                ' installments 1 and 2 has qtdParc 2 and is kept.
                                qtdParc = ConsultarQtdeParcelasVinculadasExtratoDevolucao(.NumEdm_acd)
                            End If
                            ' With parcela 0, qtdParc stays 1, so any entry that passed the
                            ' process check is queued.
                            If qtdParc <= 1 Then
                                AdicionarDescontoListaExtratoDevMat(.NumEdm_acd)
                                AdicionarDescontoListaDTO(.NumEdm_acd, .DefaultView.Fields("CodForn_edm").Value, .Empresa_acd, .Obra_acd, oProc.OrdemCompra_Proc, .Valor_acd, .NumParc_acd)
                            End If
                        End If
                        .MoveNext()
                    Loop
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Counts the distinct (company, obra, process) groups that reference the statement entry.
    ''' </summary>
    Private Function ConsultarQtdeProcessosVinculadoExtratoDevolucao(numExtrato As Integer) As Integer
        Dim oAcrescentandoDescontoProc As AcrescDesc_Proc = New AcrescDesc_Proc
        Try
            oAcrescentandoDescontoProc.loadDefaultView(String.Format("SELECT Empresa_acd, Obra_acd, NumProc_acd
                                           FROM AcrescDesc_Proc
                                          WHERE NumEdm_acd = {0}
                                        GROUP BY Empresa_acd, Obra_acd, NumProc_acd ", numExtrato))
            Return oAcrescentandoDescontoProc.RowCount
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Counts the distinct (company, obra, process, installment) groups that reference the
    ''' statement entry.
    ''' </summary>
    Private Function ConsultarQtdeParcelasVinculadasExtratoDevolucao(numExtrato As Integer) As Integer
        Dim oAcrescentandoDescontoProc As AcrescDesc_Proc = New AcrescDesc_Proc
        Try
            oAcrescentandoDescontoProc.loadDefaultView(String.Format("SELECT Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd
                                           FROM AcrescDesc_Proc
                                          WHERE NumEdm_acd = {0}
                                        GROUP BY Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd ", numExtrato))
            Return oAcrescentandoDescontoProc.RowCount
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every entry queued by PrepararListaExtratoExclusao, then emails the supplier. An
    ''' email failure does not stop the deletions, because EnviarEmailExclusao catches its own
    ''' errors.
    ''' </summary>
    Public Sub ExcluirExtratoDevolucaoMaterial(usuarioLogado As String)
        Try
            For Each item In ListaExtratoDevMat
                oExtratoDevolucao.Delete(item)
            Next
            ' Runs after the deletes, so the balances shown in the email reflect the removal.
            EnviarEmailExclusao(usuarioLogado)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Saves the shared info over its existing row. Any value other than ePendente first loads that
    ''' row and marks the info as eEnviado.
    ''' </summary>
    Public Sub AlterarExtratoDevolucao(Optional controleEmail As EnControleEmail = EnControleEmail.ePendente)
        oExtratoDevolucao = New ExtratoDevolucaoMaterial
        Try
            ' Of the two defined values, only eEnviado reaches this branch, and it is stored as
            ' eEnviado.
            If controleEmail <> EnControleEmail.ePendente Then
                oExtratoDevolucao.LoadByPrimaryKey(oExtratoDevolucaoInfo.Num_edm)
                oExtratoDevolucaoInfo.EmailForn_edm = EnControleEmail.eEnviado
            End If
            oExtratoDevolucao.Alter(oExtratoDevolucaoInfo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Loads the entry by id and either replaces or increases Valor_edm. For example, with a stored
    ''' 200 and value 50, incremento saves 250 and substituicao saves 50.
    ''' </summary>
    Public Sub AlterarDebitoExtratoDevolucao(id As Integer, valor As Double, tipoAlteracao As TipoAlteracaoDescontoExtrato)
        oExtratoDevolucao = New ExtratoDevolucaoMaterial
        Try
            oExtratoDevolucao.LoadByPrimaryKey(id)
            ' Any other enum value changes nothing, but the row is still saved.
            Select Case tipoAlteracao
                Case TipoAlteracaoDescontoExtrato.substituicao
                    oExtratoDevolucao.Valor_edm = valor
                Case TipoAlteracaoDescontoExtrato.incremento
                    oExtratoDevolucao.Valor_edm += valor
            End Select
            oExtratoDevolucao.Alter(oExtratoDevolucao.GetInfoData)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads each queued entry and sets its email-control flag to the given value.
    ''' </summary>
    Public Sub AlterarControleEmail(ControleEmail As EnControleEmail)
        Dim oExtDevMat As ExtratoDevolucaoMaterialInfo = New ExtratoDevolucaoMaterialInfo
        Try
            For Each item In listaDTO
                ' Stops the whole loop at the first item with no statement number, so later items
                ' are not updated.
                If item.NumEdm = Nothing Then Exit Sub
                oExtratoDevolucao = New ExtratoDevolucaoMaterial
                oExtDevMat = New ExtratoDevolucaoMaterialInfo

                oExtratoDevolucao.LoadByPrimaryKey(item.NumEdm)
                oExtDevMat = oExtratoDevolucao.GetInfoData

                oExtDevMat.EmailForn_edm = ControleEmail

                oExtratoDevolucao.Alter(oExtDevMat)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared info for InserirExtratoDevolucao or AlterarExtratoDevolucao. A numEdm of 0
    ''' or less leaves Num_edm unset, which is the insert case.
    ''' </summary>
    Public Sub PreencherExtratoDevolucao(codigoFornecedor As Integer, dataCadastro As Date, ControleEmail As EnControleEmail,
                                         usuarioLogado As String, valor As Double, tipoMovimento As EnTipoMovimento, numEdm As Integer)
        oExtratoDevolucaoInfo = New ExtratoDevolucaoMaterialInfo
        Try

            With oExtratoDevolucaoInfo
                If numEdm > 0 Then
                    .Num_edm = numEdm
                End If
                .CodForn_edm = codigoFornecedor
                .DataCad_edm = dataCadastro
                .EmailForn_edm = ControleEmail
                .UsrCad_edm = usuarioLogado
                .Valor_edm = valor
                .Tipo_edm = tipoMovimento
                ' NumDev_edm and Anexos_edm are explicitly stored as null.
                .SetColumnNull("NumDev_edm")
                .SetColumnNull("Anexos_edm")
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new standalone info for a debit or credit entry. Its email flag is already
    ''' eEnviado, and the shared info is not touched.
    ''' </summary>
    Public Function PreencherExtratoDevolucao(codigoFornecedor As Integer, dataCadastro As Date,
                                         usuarioLogado As String, valor As Double, tipoMovimento As EnTipoMovimento) As ExtratoDevolucaoMaterialInfo
        Try
            Dim oExtDevMatInfo As New ExtratoDevolucaoMaterialInfo
            With oExtDevMatInfo
                .CodForn_edm = codigoFornecedor
                .DataCad_edm = dataCadastro
                .EmailForn_edm = EnControleEmail.eEnviado
                .UsrCad_edm = usuarioLogado
                .Valor_edm = valor
                .Tipo_edm = tipoMovimento
            End With
            Return oExtDevMatInfo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Appends one discount line to the list, with readable company and obra labels and the
    ''' supplier's current balance for that company as saldoInicial.
    ''' </summary>
    Public Sub AdicionarDescontoListaDTO(numEdm As Integer, CodigoFornecedor As Integer, Empresa As Integer,
                                         Obra As String, ordemCompra As Integer, valorDesconto As Double, numParcela As Integer)
        Dim oCreditoFornecedorLista As New CreditoFornecedorDTO
        Dim oGerEmpresas As New GerEmpresas
        Dim oGerObras As New GerObras
        Try
            oCreditoFornecedorLista.NumEdm = numEdm
            oCreditoFornecedorLista.CodigoFornecedor = CodigoFornecedor
            oCreditoFornecedorLista.Empresa = Empresa
            oCreditoFornecedorLista.DescrEmpresa = oGerEmpresas.ConsultarEmpresaChave(Empresa).Desc_emp
            ' Labels take the form "<code> - <description>". Each description is looked up twice,
            ' once for the plain field and once for the label.
            oCreditoFornecedorLista.dadosEmpresa = Empresa & " - " & oGerEmpresas.ConsultarEmpresaChave(Empresa).Desc_emp
            oCreditoFornecedorLista.Obra = Obra
            oCreditoFornecedorLista.DescObra = oGerObras.ConsultarObraPorChave(Empresa, Obra).Descr_obr
            oCreditoFornecedorLista.dadosObra = Obra & " - " & oGerObras.ConsultarObraPorChave(Empresa, Obra).Descr_obr
            oCreditoFornecedorLista.ordemCompra = ordemCompra

            ' Queried for each line, so every line carries the balance as it was when it was
            ' added.
            oCreditoFornecedorLista.saldoInicial = oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(CodigoFornecedor, Empresa)
            oCreditoFornecedorLista.valorDesconto = valorDesconto
            oCreditoFornecedorLista.numParcela = numParcela
            _listaDTO.Add(oCreditoFornecedorLista)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the statement number onto the first list item that matches company, obra and
    ''' installment. If none matches, Find returns Nothing and the assignment throws.
    ''' </summary>
    Public Sub AtualizarListaDescontos(Empresa As Integer, obra As String, numparcela As Integer, numEdm As Integer)
        Try
            With listaDTO.Find(Function(x) x.Empresa = Empresa And x.Obra = obra And x.numParcela = numparcela)
                .NumEdm = numEdm
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Declared without a return type, so it returns the list count as Object.
    ''' </summary>
    Public Function ListaDescontoDtoCount()
        Try
            Return listaDTO.Count()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Queues the entry only when its row exists, so ids that cannot be found are silently skipped.
    ''' </summary>
    Private Sub AdicionarDescontoListaExtratoDevMat(num_edm As Integer)
        Dim oExtratoDevMat As New ExtratoDevolucaoMaterial
        Try
            oExtratoDevMat.LoadByPrimaryKey(num_edm)
            If oExtratoDevMat.RowCount > 0 Then
                _listaExtratoDevolucao.Add(oExtratoDevMat.GetInfoData)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Sum of every queued discount; an empty list gives 0.
    ''' </summary>
    Private Function TotalDesconto() As Double
        Try
            Return listaDTO.Sum(Function(x) x.valorDesconto)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Movement kinds: credit, debit, and credit created by a return. EnviarEmailParaFornecedor
    ''' picks its message from these.
    ''' </summary>
    Public Enum EnTipoMovimento
        eCredito = 0
        eDebito = 1
        eGeracaoDevolucao = 2
    End Enum
    Public Enum EnControleEmail
        ePendente = 0
        eEnviado = 1
    End Enum

    ''' <summary>
    ''' Usable credit for a process. If the balance is below the process value, the whole balance is
    ''' used: balance 300, process 1000 gives 300. If the balance is higher, one cent less than the
    ''' process value is used: balance 1500, process 1000 gives 999.99. If they are equal, the
    ''' result is 0.
    ''' </summary>
    Public Function CalcularValorDesconto(valorProcesso As Double, codigoFornecedor As Integer, Optional empresa As Integer = 0) As Double
        Dim oGerDevolucaoMaterial As New GerDevolucaoMaterial
        Dim valorDesconto As Double = 0
        Dim valorSaldoFornecedor As Double = 0
        Try
            valorSaldoFornecedor = oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(codigoFornecedor, empresa)

            ' Checked first, so a smaller balance is never exceeded.
            If valorSaldoFornecedor < valorProcesso Then
                valorDesconto = valorSaldoFornecedor
                Return valorDesconto
            End If

            ' From here on the balance is at least the process value; only an exact match leaves
            ' the discount at 0.
            If (Not (valorSaldoFornecedor - valorProcesso).Equals(0)) Then valorDesconto = (valorProcesso - 0.01)
            Return valorDesconto
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Checks that the credit across the listed companies covers the DTO's discount and writes the
    ''' available credit into saldoInicial. On failure it builds the user messages and clears the
    ''' discount list.
    ''' </summary>
    Public Function ValidarSaldoComFornecedor(Optional empresas As String = "") As ResultadoExecucao

        Dim oResult As New ResultadoExecucao
        Dim oPessoas As New GerPessoas

        ' Parsed before the Try block; every comma-separated entry must be text that CInt can
        ' convert.
        Dim listaEmpresas As List(Of Integer) = empresas.Split(",").Select(Function(emp) CInt(emp)).ToList
        Dim saldoTotal As Double = 0
        Dim valorRefAuxDev As Double = 0

        Try
            oResult.Sucesso = True
            ' A zero discount needs no credit and passes at once.
            If oCreditoFornecedorDTO.valorDesconto = 0 Then Return oResult

            For Each empresa In listaEmpresas
                saldoTotal += oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(oCreditoFornecedorDTO.CodigoFornecedor, empresa)
            Next

            ' When the DTO names a process, the credit already tied to that process is subtracted
            ' from the total.
            If Not IsNothing(oCreditoFornecedorDTO.Processo) AndAlso oCreditoFornecedorDTO.Processo > 0 Then
                valorRefAuxDev = oGerDevolucaoMaterial.ConsultarValorCreditoProcessoPagamento(oCreditoFornecedorDTO.Empresa, oCreditoFornecedorDTO.Obra, oCreditoFornecedorDTO.Processo, oCreditoFornecedorDTO.CodigoFornecedor)
            End If

            ' Available credit = sum of balances over the listed companies minus the credit tied
            ' to this process.
            oCreditoFornecedorDTO.saldoInicial = saldoTotal - valorRefAuxDev
            ' Both sides are rounded to cents, away from zero, before comparing. For example,
            ' available 99.996 rounds to 100.00 and a discount of 100.001 also rounds to 100.00,
            ' so the check passes.
            oResult.Sucesso = Math.Round(oCreditoFornecedorDTO.saldoInicial, 2, MidpointRounding.AwayFromZero) >= Math.Round(oCreditoFornecedorDTO.valorDesconto, 2, MidpointRounding.AwayFromZero)
            If Not oResult.Sucesso Then
                oResult.AddMensagem($"O saldo de crédito com o fornecedor {oCreditoFornecedorDTO.CodigoFornecedor} - {oPessoas.ConsultarDescricaoPessoa(oCreditoFornecedorDTO.CodigoFornecedor)} é insuficiente para cobrir o valor do desconto.")
                oResult.AddMensagem($"")
                oResult.AddMensagem($"Valor do desconto: R$ {Format(oCreditoFornecedorDTO.valorDesconto + oCreditoFornecedorDTO.valorDescontoGerado, "N2")}.")
                If valorRefAuxDev > 0 Then
                    oResult.AddMensagem($"Valor do saldo de crédito em relação ao crédito gerado no processo: R$ {Format(oCreditoFornecedorDTO.saldoInicial + oCreditoFornecedorDTO.valorDescontoGerado, "N2")}.")
                Else
                    oResult.AddMensagem($"Valor do saldo de crédito: R$ {Format(oCreditoFornecedorDTO.saldoInicial + oCreditoFornecedorDTO.valorDescontoGerado, "N2")}.")
                End If
                ' A failed check drops every queued discount line.
                listaDTO.Clear()
            End If

            Return oResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se o saldo atual consegue cobrir os descontos.
    ''' </summary>
    ''' <returns></returns>
    Public Function ValidarListaDescontos() As ResultadoExecucao

        ' Uses the first line's saldoInicial as the balance for the whole list. For example, a
        ' balance of 500 against discounts of 200 and 350 gives a final balance of -50, the check
        ' fails and the shortfall shown is 50.00. An empty list passes.
        Dim oResult As New ResultadoExecucao
        Dim oPessoas As New GerPessoas

        Dim totalDesconto As Double
        Dim saldoFinal As Double
        Try
            oResult.Sucesso = True
            If listaDTO.Count = 0 Then Return oResult

            totalDesconto = listaDTO.Sum(Function(x) x.valorDesconto)
            saldoFinal = listaDTO(0).saldoInicial - totalDesconto
            oResult.Sucesso = (saldoFinal >= 0)

            If Not oResult.Sucesso Then
                oResult.Mensagem = $"O saldo de crédito com o fornecedor {listaDTO(0).CodigoFornecedor} - {oPessoas.ConsultarDescricaoPessoa(listaDTO(0).CodigoFornecedor)} é insuficiente para cobrir o valor do desconto."
                oResult.Mensagem = $"Valor do desconto: R$ {Format(totalDesconto, "N2")}."
                oResult.Mensagem = $"Valor de saldo de crédito: R$ {Format(listaDTO(0).saldoInicial, "N2")}."
                oResult.Mensagem = $"Valor que falta: R$ {Format(Math.Abs(saldoFinal), "N2")}."
                Return oResult
            End If

            Return oResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the supplier's email and name into the current DTO. Sucesso is set only when the
    ''' person row exists, even if the email is blank; any exception becomes a generic one.
    ''' </summary>
    Private Function ObterEnderecoEmailFornecedor(codigoFornecedor As Integer) As ResultadoExecucao
        Dim oPessoa As New Pessoas
        Dim oResult As New ResultadoExecucao
        Try
            oPessoa.LoadByPrimaryKey(codigoFornecedor)
            If oPessoa.RowCount > 0 Then
                oCreditoFornecedorDTO.EmailFornecedor = oPessoa.Email_pes
                oCreditoFornecedorDTO.Fornecedor = oPessoa.Nome_pes
                oResult.Sucesso = True
            Else
                oResult.Mensagem = $"O fornecedor {codigoFornecedor} não possui email cadastrado."
            End If

            Return oResult

        Catch ex As Exception
            ' The original exception is replaced, so its details do not reach the caller.
            Throw New Exception($"Erro ao obter email do fornecedor na tabela pessoas.")
        End Try
    End Function
    ''' <summary>
    ''' Emails the supplier about discounts removed by deletion, one email per run of consecutive
    ''' list items with the same obra. Errors are caught and returned as a message.
    ''' </summary>
    Private Function EnviarEmailExclusao(usuarioLogado As String) As ResultadoExecucao
        Dim oResult As New ResultadoExecucao
        ' The DTO is replaced before the email lookup, so the address found is stored in this
        ' fresh DTO.
        oCreditoFornecedorDTO = New CreditoFornecedorDTO

        Dim oStrMensagem As New StringBuilder
        Dim oEmailMensagem As New EmailMensagem
        Dim total As Double

        Try
            If listaDTO.Count = 0 Then Return oResult

            oResult = ObterEnderecoEmailFornecedor(listaDTO(0).CodigoFornecedor)
            If Not oResult.Sucesso Then Return oResult

            total = listaDTO.Sum(Function(x) x.valorDesconto)
            With oCreditoFornecedorDTO
                For Each item In listaDTO
                    ' A new email starts whenever an item's obra differs from the previous
                    ' group's, so one obra forms a single group only when its items are adjacent.
                    If Not item.Obra.Equals(.Obra) Then
                        .CodigoFornecedor = item.CodigoFornecedor
                        .saldoInicial = item.saldoInicial
                        .dadosEmpresa = item.dadosEmpresa
                        .dadosObra = item.dadosObra
                        .ordemCompra = item.ordemCompra
                        .valorDesconto = listaDTO.Where(Function(y) y.Obra = item.Obra).Sum(Function(x) x.valorDesconto)
                        ' Running figure: it starts at the sum of all discounts and drops by each
                        ' group's total. For example, obra A with 100 and obra B with 50 give 50
                        ' after A and 0 after B.
                        .saldoFinal = total - oCreditoFornecedorDTO.valorDesconto


                        ComporMsgEmailCompensacaoCredito(oStrMensagem)

                        If Not String.IsNullOrEmpty(.EmailFornecedor) Then
                            oEmailMensagem.AddDestinatario(oCreditoFornecedorDTO.EmailFornecedor)
                            oEmailMensagem.ConteudoEmHtml = True
                            oEmailMensagem.Conteudo = oStrMensagem.ToString
                            oResult.Mensagem = EnviarEmail(oEmailMensagem, usuarioLogado).Result.ToString
                        End If
                        oStrMensagem = New StringBuilder
                        oEmailMensagem = New EmailMensagem
                        ' Carries the figure forward to the next group and remembers the current
                        ' obra so its remaining items are skipped.
                        total = oCreditoFornecedorDTO.saldoFinal
                        .Obra = item.Obra
                    End If
                Next
            End With

            Return oResult
        Catch ex As Exception
            oResult.Mensagem = "Não foi possível enviar email. Rotina: EnviarEmailExclusao()"
            Return oResult
        End Try
    End Function

    ''' <summary>
    ''' Emails the supplier about the DTO's movement, with a different message for debit, credit and
    ''' return-generated credit. It returns success when the email is sent, when there is no
    ''' address, and when the DTO is missing, and false only when an exception occurs.
    ''' </summary>
    Public Function EnviarEmailParaFornecedor(usuarioLogado As String, eTipoMovimento As EnTipoMovimento) As ResultadoExecucao
        Dim oEmailMensagem As New EmailMensagem
        Dim oResult As New ResultadoExecucao
        Dim oStrMensagem As New StringBuilder
        Dim valorCreditoExcluido As Double = 0
        Try
            If oCreditoFornecedorDTO Is Nothing Then Return oResult
            oResult = ObterEnderecoEmailFornecedor(oCreditoFornecedorDTO.CodigoFornecedor)
            If Not oResult.Sucesso Then Return oResult

            Select Case eTipoMovimento
                Case EnTipoMovimento.eDebito
                    ' For a debit tied to a process, the credit already bound to that process is
                    ' subtracted from the current balance shown.
                    If oCreditoFornecedorDTO.Processo > 0 Then
                        valorCreditoExcluido = oGerDevolucaoMaterial.ConsultarValorCreditoProcessoPagamento(oCreditoFornecedorDTO.Empresa, oCreditoFornecedorDTO.Obra, oCreditoFornecedorDTO.Processo, oCreditoFornecedorDTO.CodigoFornecedor)
                    End If
                    ' The balance is formatted to two decimals as text and converted back into
                    ' saldoFinal.
                    oCreditoFornecedorDTO.saldoFinal = Format(oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(oCreditoFornecedorDTO.CodigoFornecedor, oCreditoFornecedorDTO.Empresa) - valorCreditoExcluido, "N2")
                    oResult = ComporMsgEmailUtilizouCredito(oStrMensagem, oCreditoFornecedorDTO)
                    If Not oResult.Sucesso Then Return oResult
                Case EnTipoMovimento.eCredito
                    ComporMsgEmailCompensacaoCredito(oStrMensagem)
                Case EnTipoMovimento.eGeracaoDevolucao
                    ComporMsgEmailDevolucaoQueGerouCredito(oStrMensagem)
            End Select

            If Not String.IsNullOrEmpty(oCreditoFornecedorDTO.EmailFornecedor) Then
                oEmailMensagem.AddDestinatario(oCreditoFornecedorDTO.EmailFornecedor)
                oEmailMensagem.ConteudoEmHtml = True
                oEmailMensagem.Conteudo = oStrMensagem.ToString
                oResult.Mensagem = EnviarEmail(oEmailMensagem, usuarioLogado).Result.ToString
            End If

            ' Success is reported whether or not an email went out.
            oResult.Sucesso = True
            Return oResult
        Catch ex As Exception
            oResult.Sucesso = False
            oResult.Mensagem = "Erro na rotina: EnviarEmailParaFornecedor()"
            Return oResult
        End Try
    End Function
    ''' <summary>
    ''' Sends one "credit used" email per run of consecutive items with the same obra. Every email
    ''' shows the supplier's current balance for the first item's company.
    ''' </summary>
    Public Function EnviarEmailParaFornecedorPorLista(usuarioLogado As String) As ResultadoExecucao
        Dim oResult As New ResultadoExecucao
        oCreditoFornecedorDTO = New CreditoFornecedorDTO

        Dim saldoFornecedor As Double
        Dim oStrMensagem As New StringBuilder
        Dim oEmailMensagem As New EmailMensagem

        Try
            If listaDTO.Count = 0 Then Return oResult

            oResult = ObterEnderecoEmailFornecedor(listaDTO(0).CodigoFornecedor)
            If Not oResult.Sucesso Then Return oResult
            ' Rounded to cents through text formatting and reused as saldoFinal for every group.
            saldoFornecedor = Format(oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(listaDTO(0).CodigoFornecedor, listaDTO(0).Empresa), "N2")

            With oCreditoFornecedorDTO
                For Each item In listaDTO
                    ' Same adjacency-based grouping as in EnviarEmailExclusao; each group's
                    ' discount sums every list item of that obra.
                    If Not item.Obra.Equals(.Obra) Then
                        .CodigoFornecedor = item.CodigoFornecedor
                        .saldoInicial = item.saldoInicial
                        .dadosEmpresa = item.dadosEmpresa
                        .dadosObra = item.dadosObra
                        .ordemCompra = item.ordemCompra
                        .valorDesconto = listaDTO.Where(Function(y) y.Obra = item.Obra).Sum(Function(x) x.valorDesconto)
                        ' The balance is not reduced per group, so each email shows the same
                        ' value.
                        .saldoFinal = saldoFornecedor

                        oResult = ComporMsgEmailUtilizouCredito(oStrMensagem, oCreditoFornecedorDTO)
                        If oResult.Sucesso Then
                            If Not String.IsNullOrEmpty(.EmailFornecedor) Then
                                oEmailMensagem.AddDestinatario(oCreditoFornecedorDTO.EmailFornecedor)
                                oEmailMensagem.ConteudoEmHtml = True
                                oEmailMensagem.Conteudo = oStrMensagem.ToString
                                oResult.Mensagem = EnviarEmail(oEmailMensagem, usuarioLogado).Result.ToString
                                oStrMensagem = New StringBuilder
                            End If
                        End If

                        ' Carries the figure forward to the next group and remembers the current
                        ' obra so its remaining items are skipped.
                        saldoFornecedor = oCreditoFornecedorDTO.saldoFinal
                        .Obra = item.Obra
                    End If
                Next
            End With

            oResult.Sucesso = True
            Return oResult
        Catch ex As Exception
            oResult.Sucesso = False
            oResult.Mensagem = "Erro na rotina: EnviarEmailParaFornecedorPorLista()"
            Return oResult
        End Try
    End Function

    ''' <summary>
    ''' Appends the HTML body for a credit used as a purchase discount. The credit shown is
    ''' saldoInicial plus valorDescontoGerado. Failures are returned as a message instead of being
    ''' thrown.
    ''' </summary>
    Public Function ComporMsgEmailUtilizouCredito(ByRef conteudoMensagem As StringBuilder, oDto As CreditoFornecedorDTO) As ResultadoExecucao
        Dim oPessoas As New Pessoas
        Dim oGerPessoas As New GerPessoas
        Dim oResult As New ResultadoExecucao
        Try

            With conteudoMensagem
                .AppendLine($"<div>Compensação de crédito com o fornecedor {oDto.CodigoFornecedor} - {oDto.Fornecedor}.</div>")
                .AppendLine($"</br>")
                .AppendLine($"<div>Foi gerada uma compensação de crédito referente à ordem de compra {oDto.ordemCompra}, da obra {oDto.dadosObra}, empresa {oDto.dadosEmpresa}.</div>")
                .AppendLine($"</br>")
                ' For example, saldoInicial 300 and valorDescontoGerado 0 print "Valor de crédito:
                ' R$ 300,00" or "300.00", depending on the culture used by Format.
                .AppendLine($"<div>Valor de crédito: R$ {Format(oDto.saldoInicial + oDto.valorDescontoGerado, "N2")}</div>")
                .AppendLine($"</br>")
                .AppendLine($"<div>Valor utilizado como desconto na compra: R$ {Format(oDto.valorDesconto, "N2")}</div>")
                .AppendLine($"</br>")
                .AppendLine($"<div>Saldo: R$ {Format(oDto.saldoFinal, "N2")}</div>")
            End With
            oResult.Sucesso = True
            Return oResult
        Catch ex As Exception
            oResult.Mensagem = "Erro ao compor mensagem de utilização de crédito. Rotina: ComporMsgEmailUtilizouCredito()"
            Return oResult
        End Try
    End Function
    ''' <summary>
    ''' Appends the HTML body for a removed discount. The balance is queried live from the current
    ''' DTO's supplier and company.
    ''' </summary>
    Public Sub ComporMsgEmailCompensacaoCredito(ByRef conteudoMensagem As StringBuilder)
        Try
            With conteudoMensagem
                .AppendLine($"<div>Desconto de compensação de crédito foi desconsiderado da ordem de compra {oCreditoFornecedorDTO.ordemCompra}</div>")
                .AppendLine($"</br>")
                .AppendLine($"<div>Valor do desconto excluído: R$ {Format(oCreditoFornecedorDTO.valorDesconto, "N2")}</div>")
                .AppendLine($"</br>")
                ' Queried while the message is built, so it reflects any deletions already done.
                .AppendLine($"<div>Saldo de crédito: R$ {Format(oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(oCreditoFornecedorDTO.CodigoFornecedor, oCreditoFornecedorDTO.Empresa), "N2")}</div>")
            End With
        Catch ex As Exception
            Throw New Exception("Erro ao compor mensagem de compensacao de credito. Rotina: ComporMsgEmailCompensacaoCredito()")
        End Try
    End Sub
    ''' <summary>
    ''' Appends the HTML body for credit created by a return on a process, using valorDesconto as
    ''' the generated amount and the live balance.
    ''' </summary>
    Public Sub ComporMsgEmailDevolucaoQueGerouCredito(ByRef conteudoMensagem As StringBuilder)
        Try
            With conteudoMensagem
                .AppendLine($"<div>Foi gerado crédito originado de devolução de material do processo {oCreditoFornecedorDTO.Processo}.</div>")
                .AppendLine($"</br>")
                .AppendLine($"<div>Valor do crédito gerado: R$ {Format(oCreditoFornecedorDTO.valorDesconto, "N2")}</div>")
                .AppendLine($"</br>")
                .AppendLine($"<div>Saldo de crédito: R$ {Format(oGerDevolucaoMaterial.ConsultarSaldoFornecedorDevolucaoMaterial(oCreditoFornecedorDTO.CodigoFornecedor, oCreditoFornecedorDTO.Empresa), "N2")}</div>")
            End With
        Catch ex As Exception
            Throw New Exception("Erro ao compor mensagem de compensacao de credito. Rotina: ComporMsgEmailCompensacaoCredito()")
        End Try
    End Sub

    ''' <summary>
    ''' The send runs synchronously on the calling thread before the await. The awaited task returns
    ''' only a fixed status text, and callers block on it with .Result.
    ''' </summary>
    Public Async Function EnviarEmail(oMensagemEmail As EmailMensagem, usuarioLogado As String) As Task(Of String)
        Dim oGerMailExterno As New GerMailExterno
        Try
            ' Only produces the status text returned to callers; it does not take part in sending.
            Dim tarefaEnvio As Task(Of String) = Task.Factory.StartNew(Function() "Enviando email para fornecedor.")
            ' Any failure here is reported as an inactive mail server.
            oGerMailExterno.EnviarEmailExterno(oMensagemEmail, EmailSmtpServidor.TipoContaEmail.PadraoEmail, usuarioLogado)
            Dim retorno As String = Await tarefaEnvio
            Return retorno.ToString
        Catch ex As Exception
            Throw New Exception("Servidor de email inativo. Rotina: EnviarEmail()")
        End Try
    End Function

    ''' <summary>
    ''' When a process has several discounts that come from return credit, merges them into the kept
    ''' row and its statement entry, then deletes the other rows and their entries. It refuses when
    ''' CAP or accounting-history values differ.
    ''' </summary>
    Public Function AgruparDescontoDeCreditoDeDevolucao(empresa As Short, obra As String, processo As Integer) As ResultadoExecucao
        Dim oRetorno As New ResultadoExecucao
        Dim oAcrescentandoDescontoProc As New AcrescDesc_Proc
        Dim listaAcrescDesc_ProcInfo As List(Of AcrescDesc_ProcInfo)
        Dim oExtratoDevolucao As ExtratoDevolucaoMaterial

        Try
            oAcrescentandoDescontoProc.ConsultarDescontoAdvindoDeCreditoDeDevolucao(empresa, obra, processo)
            ' With zero or one such discount there is nothing to merge, and success is returned.
            If oAcrescentandoDescontoProc.RowCount > 1 Then
                oAcrescentandoDescontoProc.DefaultView.Sort = "Numero_acd"
                listaAcrescDesc_ProcInfo = oAcrescentandoDescontoProc.GetToList(Of AcrescDesc_ProcInfo)()

                ' Mixed CAP or history values return the manual-adjustment message without setting
                ' Sucesso to True and without changing any data.
                If listaAcrescDesc_ProcInfo.GroupBy(Function(x) x.Cap_acd).Count() > 1 OrElse listaAcrescDesc_ProcInfo.GroupBy(Function(x) x.HistLanc_acd).Count() > 1 Then
                    oRetorno.Mensagem = "Existem para o processo mais de um desconto originado de crédito de devolução. Foi feita uma tentativa de agrupá-los na primeira parcela, mas as informações referentes ao CAP ou histórico contábil estão diferentes. Neste caso deve ser feito o ajuste manual destes descontos para poder prosseguir com a manutenção nas parcelas."
                    Return oRetorno
                End If

                ' The kept row takes the total of all rows. For example, if it is row 1 of rows
                ' numbered 1, 2 and 3 with 10, 20 and 30, it is saved with 60.
                oAcrescentandoDescontoProc.Valor_acd = listaAcrescDesc_ProcInfo.Sum(Function(x) x.Valor_acd)
                oAcrescentandoDescontoProc.Alter(oAcrescentandoDescontoProc.GetInfoData)
                oExtratoDevolucao = New ExtratoDevolucaoMaterial
                ' The statement entry of the kept row is updated to the same total, if it exists.
                oExtratoDevolucao.ConsultarPorChave(oAcrescentandoDescontoProc.NumEdm_acd)
                If Not oExtratoDevolucao.RowCount = 0 Then
                    oExtratoDevolucao.Valor_edm = oAcrescentandoDescontoProc.Valor_acd
                    oExtratoDevolucao.Alter(oExtratoDevolucao.GetInfoData)
                End If

                ' Rows numbered above the kept one are deleted together with their statement
                ' entries, so only the merged amount remains.
                For Each item In listaAcrescDesc_ProcInfo.FindAll(Function(x) x.Numero_acd > oAcrescentandoDescontoProc.Numero_acd)
                    oAcrescentandoDescontoProc.Delete(item)
                    oExtratoDevolucao = New ExtratoDevolucaoMaterial
                    oExtratoDevolucao.ConsultarPorChave(item.NumEdm_acd)
                    If Not oExtratoDevolucao.RowCount = 0 Then
                        oExtratoDevolucao.Delete(oExtratoDevolucao.GetInfoData)
                    End If
                Next
            End If

            oRetorno.Sucesso = True
            Return oRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
