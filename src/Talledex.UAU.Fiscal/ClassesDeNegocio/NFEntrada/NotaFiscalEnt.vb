' Holds one incoming fiscal document in memory and saves, deletes, validates and looks it up in
' the database. The header record sits in NotaFiscalEnt. Electronic data, status, totals,
' transport, observations and the lists of product items, service items, addresses and other
' obligations hang off it, and every one of them is keyed by the header's company and document
' number. Callers fill the object, run EstaValida, which runs Validar and then each part's own
' Validar, and then call Salvar, which writes the header before rewriting the dependent rows.
' Several checks read the address list, so an emitter address must be present before validation.
' The Buscar and Listar functions build SQL text and return ADO recordsets or repository objects
' for screens.
Imports System.Reflection
Imports UAUADODB
Imports Talledex.UAU.Comp

Namespace ClassesDeNegocio.NFEntrada

    ''' <summary>
    ''' Aggregate for one incoming document. The constructor creates every component, so no property
    ''' starts as Nothing. Salvar reads the header key (Empresa_nfe, Num_nfe) before any write,
    ''' through the ICMS adjustment lookup.
    ''' </summary>
    Public Class NotaFiscalEnt

#Region " Atributos "

        Private _NotaFiscalEntTransporte As NotaFiscalEntTransporte
        Private _NotaFiscalEntElet As NotaFiscalEntEletr
        Private _NotaFiscalEntEndereco As NotaFiscalEntEndereco
        Private _NotaFiscalEntStatus As NotaFiscalEntStatus
        Private _NotaFiscalEntTotalProduto As NotaFiscalEntTotalProdutos
        Private _NotaFiscalEntTotalServico As NotaFiscalEntTotalServicos
        Private _NotaFiscalEntObsLanc As NotaFiscalEntObsLanc
        ''' <summary>
        ''' Header row of the document; its Empresa_nfe and Num_nfe are the key that Salvar,
        ''' ExisteApuracaoIcmsNoMes and the rewrites use.
        ''' </summary>
        Private _NotaFiscalEnt As Repositorio.NotasFiscaisEntInfo
        ''' <summary>
        ''' Filled by AddItensProduto; Salvar writes the whole list in one batch, and EstaValida
        ''' requires at least one entry when Tipo_nfe includes products.
        ''' </summary>
        Private ListaItensProdutos As List(Of ItensNotasFiscaisEntProduto)
        Private ListaItensServicos As List(Of ItensNotasFiscaisEntServico)
        ''' <summary>
        ''' The Retornar* helpers read the emitter and bookkeeping-company entries here and throw
        ''' when the wanted type is absent; Salvar deletes through the first element and then saves
        ''' every element.
        ''' </summary>
        Private ListaEnderecosNF As List(Of NotaFiscalEntEndereco)
        Private ListaObsLanc As List(Of NotaFiscalEntObsLanc)
        ''' <summary>
        ''' Saved and deleted only when the document has no rows in
        ''' AjusteApuracaoICMSNotasFiscaisEnt.
        ''' </summary>
        Private ListaOutrasObrigacoes As List(Of NotaFiscalEntOutrasObrigacoes)
        ''' <summary>
        ''' When True, Salvar rewrites an existing document and rebuilds all dependent rows; when
        ''' False, an existing document is left as stored and a new one gets only its header,
        ''' electronic data and status.
        ''' </summary>
        Private NaoRealizouApuracaoICMSValue As Boolean
        ''' <summary>
        ''' Passed unchanged to the closing-period check in Validar.
        ''' </summary>
        Private UsuarioTemPermissaoEConfirmouAlteracaoValue As Boolean
        Private ObraRelAdm_nfeAntValue As String
        Private NumRelAdm_nfeAntValue As String
        ''' <summary>
        ''' This flag and VincCaixaObraValue are passed through to ValidaChaveNFe when a third-party
        ''' electronic key is checked.
        ''' </summary>
        Private NotaFiscalAvulsaValue As Boolean
        Private VincCaixaObraValue As Boolean

#End Region

#Region " Construtores "

        ''' <summary>
        ''' Creating every part and list here lets Salvar, Excluir and the validators dereference
        ''' them without null checks.
        ''' </summary>
        Public Sub New()
            NotaFiscalEntTransporte = New NotaFiscalEntTransporte()
            ' Freight starts as a null column, so NotaFiscalEntTransportePreenchida returns False.
            ' Salvar and EstaValida then skip transport until a freight value is assigned.
            NotaFiscalEntTransporte.SetColumnNullBase(NotaFiscalEntTransporte.ColumnNames.Frete_nfet)
            NotaFiscalEntElet = New NotaFiscalEntEletr()
            NotaFiscalEntEndereco = New NotaFiscalEntEndereco()
            NotaFiscalEntStatus = New NotaFiscalEntStatus()
            NotaFiscalEntObsLanc = New NotaFiscalEntObsLanc()
            NotaFiscalEntTotalProduto = New NotaFiscalEntTotalProdutos
            NotaFiscalEntTotalServico = New NotaFiscalEntTotalServicos
            ListaItensProdutos = New List(Of ItensNotasFiscaisEntProduto)()
            ListaItensServicos = New List(Of ItensNotasFiscaisEntServico)()
            ListaEnderecosNF = New List(Of NotaFiscalEntEndereco)()
            ListaObsLanc = New List(Of NotaFiscalEntObsLanc)()
            ListaOutrasObrigacoes = New List(Of NotaFiscalEntOutrasObrigacoes)()
            ' The header is created last; Excluir writes the key into it before deleting.
            NotaFiscalEnt = New Repositorio.NotasFiscaisEntInfo
        End Sub

#End Region

#Region " Propriedades "

        Public Property NotaFiscalEntTransporte() As NotaFiscalEntTransporte
            Get
                Return _NotaFiscalEntTransporte
            End Get
            Set(ByVal value As NotaFiscalEntTransporte)
                _NotaFiscalEntTransporte = value
            End Set
        End Property

        Public Property NotaFiscalEntElet() As NotaFiscalEntEletr
            Get
                Return _NotaFiscalEntElet
            End Get
            Set(ByVal value As NotaFiscalEntEletr)
                _NotaFiscalEntElet = value
            End Set
        End Property

        Public Property NotaFiscalEntEndereco() As NotaFiscalEntEndereco
            Get
                Return _NotaFiscalEntEndereco
            End Get
            Set(ByVal value As NotaFiscalEntEndereco)
                _NotaFiscalEntEndereco = value
            End Set
        End Property

        Public Property NotaFiscalEntStatus() As NotaFiscalEntStatus
            Get
                Return _NotaFiscalEntStatus
            End Get
            Set(ByVal value As NotaFiscalEntStatus)
                _NotaFiscalEntStatus = value
            End Set
        End Property

        Public Property NotaFiscalEntTotalProduto() As NotaFiscalEntTotalProdutos
            Get
                Return _NotaFiscalEntTotalProduto
            End Get
            Set(ByVal value As NotaFiscalEntTotalProdutos)
                _NotaFiscalEntTotalProduto = value
            End Set
        End Property

        Public Property NotaFiscalEntTotalServico() As NotaFiscalEntTotalServicos
            Get
                Return _NotaFiscalEntTotalServico
            End Get
            Set(ByVal value As NotaFiscalEntTotalServicos)
                _NotaFiscalEntTotalServico = value
            End Set
        End Property

        Public Property NotaFiscalEntObsLanc() As NotaFiscalEntObsLanc
            Get
                Return _NotaFiscalEntObsLanc
            End Get
            Set(ByVal value As NotaFiscalEntObsLanc)
                _NotaFiscalEntObsLanc = value
            End Set
        End Property

        ''' <summary>
        ''' Replacing the header object also replaces the key that Salvar and
        ''' ExisteApuracaoIcmsNoMes read.
        ''' </summary>
        Public Property NotaFiscalEnt() As Repositorio.NotasFiscaisEntInfo
            Get
                Return _NotaFiscalEnt
            End Get
            Set(ByVal value As Repositorio.NotasFiscaisEntInfo)
                _NotaFiscalEnt = value
            End Set
        End Property

        Public Property NaoRealizouApuracaoICMS() As Boolean
            Get
                Return NaoRealizouApuracaoICMSValue
            End Get
            Set(ByVal value As Boolean)
                NaoRealizouApuracaoICMSValue = value
            End Set
        End Property

        Public Property UsuarioTemPermissaoEConfirmouAlteracao() As Boolean
            Get
                Return UsuarioTemPermissaoEConfirmouAlteracaoValue
            End Get
            Set(value As Boolean)
                UsuarioTemPermissaoEConfirmouAlteracaoValue = value
            End Set
        End Property

        Public Property ObraRelAdm_nfeAnt() As String
            Get
                Return ObraRelAdm_nfeAntValue
            End Get
            Set(value As String)
                ObraRelAdm_nfeAntValue = value
            End Set
        End Property

        Public Property NumRelAdm_nfeAnt() As String
            Get
                Return NumRelAdm_nfeAntValue
            End Get
            Set(value As String)
                NumRelAdm_nfeAntValue = value
            End Set
        End Property

        Public Property NotaFiscalAvulsa() As Boolean
            Get
                Return NotaFiscalAvulsaValue
            End Get
            Set(ByVal value As Boolean)
                NotaFiscalAvulsaValue = value
            End Set
        End Property

        Public Property VincCaixaObra() As Boolean
            Get
                Return VincCaixaObraValue
            End Get
            Set(ByVal value As Boolean)
                VincCaixaObraValue = value
            End Set
        End Property

#End Region

#Region " Métodos "

        ''' <summary>
        ''' Appends the item as given, with no duplicate or key check; Salvar later writes each item
        ''' through its PreencherInfo.
        ''' </summary>
        Public Sub AddItensProduto(ByVal ItensProduto As ItensNotasFiscaisEntProduto)
            ListaItensProdutos.Add(ItensProduto)
        End Sub

        Public Function TotalItensProduto() As Integer
            Return ListaItensProdutos.Count
        End Function

        ''' <summary>
        ''' An index outside 0..Count-1 returns Nothing instead of throwing; with three items, both
        ''' index 3 and index -1 give Nothing.
        ''' </summary>
        Public Function RetornaItensProduto(ByVal index As Integer) As ItensNotasFiscaisEntProduto
            If index >= 0 AndAlso index < ListaItensProdutos.Count Then
                Return ListaItensProdutos(index)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Returns the internal list object itself, so items a caller adds or removes change what
        ''' Salvar writes and what EstaValida checks.
        ''' </summary>
        Public Function RetornarListaItensProduto() As List(Of ItensNotasFiscaisEntProduto)
            Return ListaItensProdutos
        End Function

        ''' <summary>
        ''' Appends without checks; Salvar writes every service item in one batch.
        ''' </summary>
        Public Sub AddItensServico(ByVal ItensServico As ItensNotasFiscaisEntServico)
            ListaItensServicos.Add(ItensServico)
        End Sub

        Public Function TotalItensServico() As Integer
            Return ListaItensServicos.Count
        End Function

        ''' <summary>
        ''' Same bounds rule as RetornaItensProduto.
        ''' </summary>
        Public Function RetornaItensServico(ByVal index As Integer) As ItensNotasFiscaisEntServico
            If index >= 0 AndAlso index < ListaItensServicos.Count Then
                Return ListaItensServicos(index)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Returns the live internal list, as RetornarListaItensProduto does.
        ''' </summary>
        Public Function RetornarListaItensServico() As List(Of ItensNotasFiscaisEntServico)
            Return ListaItensServicos
        End Function

        ''' <summary>
        ''' Observations added here are saved only when the document has no ICMS adjustment rows.
        ''' </summary>
        Public Sub AddObsLancNF(ByVal ObsLancNF As NotaFiscalEntObsLanc)
            ListaObsLanc.Add(ObsLancNF)
        End Sub

        Public Sub AddOutrasObrigacoes(ByVal OutrasObrigacoesNF As NotaFiscalEntOutrasObrigacoes)
            ListaOutrasObrigacoes.Add(OutrasObrigacoesNF)
        End Sub

        ''' <summary>
        ''' At least one address of emitter type must be added before EstaValida or Validar, because
        ''' their UF, IBGE and CNPJ lookups index the first match.
        ''' </summary>
        Public Sub AddEnderecosNF(ByVal EnderecoNF As NotaFiscalEntEndereco)
            ListaEnderecosNF.Add(EnderecoNF)
        End Sub

        Public Function TotalEnderecosNF() As Integer
            Return ListaEnderecosNF.Count
        End Function

        ''' <summary>
        ''' Same bounds rule as RetornaItensProduto.
        ''' </summary>
        Public Function RetornaEnderecosNF(ByVal index As Integer) As NotaFiscalEntEndereco
            If index >= 0 AndAlso index < ListaEnderecosNF.Count Then
                Return ListaEnderecosNF(index)
            Else
                Return Nothing
            End If
        End Function

        Public Function RetornarListaEnderecosNF() As List(Of NotaFiscalEntEndereco)
            Return ListaEnderecosNF
        End Function


        ''' <summary>
        ''' Saves the document in two phases. First the header: a new record is inserted together
        ''' with its electronic data, when NotaFiscalEntEletPreenchida allows it, and its status. An
        ''' existing record is altered only when NaoRealizouApuracaoICMS is True, and its stored
        ''' items, totals, transport, address and, when allowed, observations and other obligations
        ''' are then deleted. In the second phase, again only when NaoRealizouApuracaoICMS is True,
        ''' each list and part that has content is written back from memory.
        ''' </summary>
        Public Sub Salvar(ByVal NovoRegistro As Boolean)

            Dim objNotasFiscaisEnt As New Repositorio.NotasFiscaisEnt
            ' These two instances are used only for the delete-by-key calls in the update branch;
            ' the saved items come from the lists.
            Dim objItensNotasFiscaisEntServico As New ItensNotasFiscaisEntServico
            Dim objItensNotasFiscaisEntProduto As New ItensNotasFiscaisEntProduto

            ' Holds the negation of ExisteApuracaoIcmsNoMes, so it is True when no adjustment rows
            ' exist. It is computed before any write, so it reflects the stored state, and it
            ' gates both deleting and re-saving observations and other obligations.
            Dim ExisteApuracaoICMS As Boolean = Not ExisteApuracaoIcmsNoMes()

            Try

                ' A new document skips the deletions because nothing is stored yet under its key.
                If NovoRegistro Then
                    objNotasFiscaisEnt.Insert(NotaFiscalEnt)
                    If NotaFiscalEntEletPreenchida() Then
                        NotaFiscalEntElet.Salvar()
                    End If
                    NotaFiscalEntStatus.Salvar()
                ElseIf NaoRealizouApuracaoICMS Then
                    ' Status is saved only when the in-memory status is not 2 and differs from the
                    ' stored value read by BuscarStatus. For example, stored 1 and new 1 writes
                    ' nothing, while stored 1 and new 3 saves the status row.
                    If NotaFiscalEnt.Status_nfe <> 2 Then
                        If BuscarStatus(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe) <> NotaFiscalEnt.Status_nfe Then
                            NotaFiscalEntStatus.Salvar()
                        End If
                    End If
                    objNotasFiscaisEnt.Alter(NotaFiscalEnt)
                    If NotaFiscalEntEletPreenchida() Then
                        NotaFiscalEntElet.Salvar()
                    Else
                        NotaFiscalEntElet.Excluir()
                    End If
                    ' Items, totals and transport are deleted by key and rebuilt below from
                    ' memory, so anything missing from the lists or parts is gone after the save.
                    objItensNotasFiscaisEntProduto.ExcluirPorChaveDaNota(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)
                    objItensNotasFiscaisEntServico.ExcluirPorChaveDaNota(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)
                    NotaFiscalEntTotalProduto.Excluir(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)
                    NotaFiscalEntTotalServico.Excluir(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)
                    NotaFiscalEntTransporte.Excluir(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)

                    ' Deletion goes through the first address object; the loop in the rebuild
                    ' phase saves each address in the list again.
                    If ListaEnderecosNF.Count > 0 Then
                        ListaEnderecosNF(0).Excluir()
                    End If
                    ' Observations and other obligations are deleted here only when no adjustment
                    ' rows exist, so a document with adjustments keeps its stored ones.
                    If ExisteApuracaoICMS Then
                        NotaFiscalEntOutrasObrigacoes.ExcluirTodos(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)
                        NotaFiscalEntObsLanc.Excluir(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)
                    End If

                End If

                ' The rebuild phase also runs for new documents when the flag is True, adding
                ' items, totals and the other parts after the insert.
                If NaoRealizouApuracaoICMS Then

                    ' An empty list creates no repository object and makes no Save call.
                    If ListaItensProdutos.Count > 0 Then

                        'Pode ser feito em um objeto apenas
                        Dim objItensNotaFiscalEntProduto As New Repositorio.ItensNotaFiscalEntProduto()
                        ' AddNew queues each item's info, and the single Save after the loop
                        ' writes them all.
                        For Each objItemProduto As ItensNotasFiscaisEntProduto In ListaItensProdutos
                            objItensNotaFiscalEntProduto.AddNew(objItemProduto.PreencherInfo)
                        Next
                        objItensNotaFiscalEntProduto.Save()
                    End If

                    If ListaItensServicos.Count > 0 Then
                        Dim objItensNotaFiscalEnt As New Repositorio.ItensNotaFiscalEnt
                        For Each objItemServico As ItensNotasFiscaisEntServico In ListaItensServicos
                            objItensNotaFiscalEnt.AddNew(objItemServico.PreencherInfo)
                        Next
                        objItensNotaFiscalEnt.Save()
                    End If

                    ' Totals are written only when positive. With a zero product total, the row
                    ' deleted above is not recreated.
                    If NotaFiscalEntTotalProdutoPreenchida() Then
                        NotaFiscalEntTotalProduto.Salvar()
                    End If

                    If NotaFiscalEntTotalServicoPreenchida() Then
                        NotaFiscalEntTotalServico.Salvar()
                    End If

                    ' Transport is written only when freight has been given a value after the
                    ' constructor set it to null.
                    If NotaFiscalEntTransportePreenchida() Then
                        NotaFiscalEntTransporte.Salvar()
                    End If

                    If ListaEnderecosNF.Count > 0 Then
                        For Each objEnderecoNotaFiscal As NotaFiscalEntEndereco In ListaEnderecosNF
                            objEnderecoNotaFiscal.Salvar()
                        Next
                    End If

                    ' Same gate as the deletions above, so observations and obligations are never
                    ' written for a document that has ICMS adjustment rows.
                    If ExisteApuracaoICMS Then

                        If ListaObsLanc.Count > 0 Then
                            For Each objObsLancNotaFiscal As NotaFiscalEntObsLanc In ListaObsLanc
                                objObsLancNotaFiscal.Salvar()
                            Next
                        End If

                        If ListaOutrasObrigacoes.Count > 0 Then
                            For Each objOutrasObrigacoesNotaFiscal As NotaFiscalEntOutrasObrigacoes In ListaOutrasObrigacoes
                                objOutrasObrigacoesNotaFiscal.Salvar()
                            Next
                        End If

                    End If

                End If

            Catch Ex As Exception
                ' Rethrows the original exception unchanged to the caller.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Counts rows in AjusteApuracaoICMSNotasFiscaisEnt for the header's company and number and
        ''' returns True when the count is above zero. The key values come from NotaFiscalEnt, so
        ''' the header must be filled first.
        ''' </summary>
        Private Function ExisteApuracaoIcmsNoMes() As Boolean
            Dim ObjNotasFiscaisEntCmd As New Repositorio.NotasFiscaisEnt
            Dim sSQL As New Text.StringBuilder

            Try

                sSQL.AppendLine("SELECT COUNT(*) AS CONTADOR")
                sSQL.AppendLine("FROM AjusteApuracaoICMSNotasFiscaisEnt")
                sSQL.AppendLine($"WHERE Empresa_aainfe = {NotaFiscalEnt.Empresa_nfe}")
                sSQL.AppendLine($"AND NumNfe_aainfe = {NotaFiscalEnt.Num_nfe}")

                ' COUNT(*) always yields one row, so a document with no adjustments reads 0 here
                ' and returns False.
                Return ObjNotasFiscaisEntCmd.LoadSqlRecordset(sSQL.ToString).Fields("CONTADOR").Value > 0
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Deletes a stored document by company and number. It first copies the key into the header
        ''' and into each component, then deletes status, other obligations, observations, service
        ''' and product items, totals, transport, address and electronic data, and removes the
        ''' header row last, after every table keyed by the same pair.
        ''' </summary>
        Public Sub Excluir(ByVal CodigoEmpresa As Integer, ByVal NumeroNFE As Integer)

            Dim ObjNotasFiscaisEntCmd As New Repositorio.NotasFiscaisEnt
            Dim objItensNotasFiscaisEntServico As New ItensNotasFiscaisEntServico
            Dim objItensNotasFiscaisEntProduto As New ItensNotasFiscaisEntProduto
            ' A fresh address object carries the key for deletion, so the in-memory address list
            ' is not consulted.
            Dim objNotasFiscaisEntEnderEnt As New NotaFiscalEntEndereco

            Try
                ' The key is written onto this object's own parts, which keep the deleted key
                ' after the call.
                NotaFiscalEnt.Empresa_nfe = CodigoEmpresa
                NotaFiscalEnt.Num_nfe = NumeroNFE

                NotaFiscalEntStatus.Empresa_nfes = CodigoEmpresa
                NotaFiscalEntStatus.NumNfe_nfes = NumeroNFE

                objItensNotasFiscaisEntServico.EmpresaNfe_infe = CodigoEmpresa
                objItensNotasFiscaisEntServico.Num_infe = NumeroNFE

                objItensNotasFiscaisEntProduto.Empresa_infep = CodigoEmpresa
                objItensNotasFiscaisEntProduto.NumNfe_infep = NumeroNFE

                NotaFiscalEntTotalServico.Empresa_nfets = CodigoEmpresa
                NotaFiscalEntTotalServico.NumNfe_nfets = NumeroNFE

                NotaFiscalEntTotalProduto.Empresa_nfetp = CodigoEmpresa
                NotaFiscalEntTotalProduto.NumNfe_nfetp = NumeroNFE

                NotaFiscalEntTransporte.Empresa_nfet = CodigoEmpresa
                NotaFiscalEntTransporte.NumNfe_nfet = NumeroNFE

                NotaFiscalEntObsLanc.Empresa_nfeol = CodigoEmpresa
                NotaFiscalEntObsLanc.NumNfe_nfeol = NumeroNFE

                objNotasFiscaisEntEnderEnt.Empresa_nfee = CodigoEmpresa
                objNotasFiscaisEntEnderEnt.NumNfe_nfee = NumeroNFE

                NotaFiscalEntElet.Empresa_nfee = CodigoEmpresa
                NotaFiscalEntElet.NumNfe_nfee = NumeroNFE

                NotaFiscalEntStatus.Excluir()
                NotaFiscalEntOutrasObrigacoes.ExcluirTodos(CodigoEmpresa, NumeroNFE)
                NotaFiscalEntObsLanc.Excluir(CodigoEmpresa, NumeroNFE)
                objItensNotasFiscaisEntServico.ExcluirPorChaveDaNota()
                objItensNotasFiscaisEntProduto.ExcluirPorChaveDaNota()
                NotaFiscalEntTotalServico.Excluir()
                NotaFiscalEntTotalProduto.Excluir()
                NotaFiscalEntTransporte.Excluir()
                objNotasFiscaisEntEnderEnt.Excluir()
                NotaFiscalEntElet.Excluir()
                ' The header row goes last, once all rows sharing its key have been removed.
                ObjNotasFiscaisEntCmd.Delete(NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.Num_nfe)

            Catch Ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Full validation: Validar's header checks, then each address, the electronic data, the
        ''' items and totals that Tipo_nfe requires, and transport when freight is set. All messages
        ''' collect in one ResultadoExecucao, and any failed check sets Sucesso to False, so the
        ''' caller sees every problem in one pass.
        ''' </summary>
        Public Function EstaValida(ByVal UsuarioLogado As String) As ResultadoExecucao

            Dim ResultadoValidacao As New ResultadoExecucao
            ' Evaluated before the Try. It indexes the first emitter address, so when none exists
            ' an ArgumentOutOfRangeException reaches the caller before any message is gathered.
            Dim UFFornecedor = RetornarUFFornecedor()
            Dim PermiteCFOPDeExceção As Boolean = False

            Try
                ResultadoValidacao.Sucesso = True
                ResultadoValidacao.AddResultado(Validar(UsuarioLogado), True)

                ' CFOP exceptions are allowed only for own-issued documents whose CRT is
                ' SimplesNacional or SimplesNacionalEMEI. For example, an own-issued document with
                ' CRT SimplesNacional gives True, and a third-party document gives False whatever
                ' its CRT.
                PermiteCFOPDeExceção = ((NotaFiscalEnt.NFePropria_nfe) And (NotaFiscalEntElet.CRT_nfee = GerNotaFiscalEntrada.CRTNFe.SimplesNacional OrElse NotaFiscalEntElet.CRT_nfee = GerNotaFiscalEntrada.CRTNFe.SimplesNacionalEMEI))

                If ListaEnderecosNF.Count > 0 Then
                    For Each objEnderecosNF As NotaFiscalEntEndereco In ListaEnderecosNF
                        ResultadoValidacao.AddResultado(objEnderecosNF.Validar(NotaFiscalEnt.Especie_nfe, NotaFiscalEnt.Tipo_nfe, NotaFiscalEnt.NfEletronica_nfe, NotaFiscalEnt.NFePropria_nfe), True)
                    Next
                End If

                ResultadoValidacao.AddResultado(NotaFiscalEntElet.Validar(NotaFiscalEnt.Especie_nfe, NotaFiscalEnt.Tipo_nfe, NotaFiscalEnt.NFePropria_nfe), True)

                ' A Tipo_nfe that matches none of the three cases skips all item and total
                ' validation.
                Select Case NotaFiscalEnt.Tipo_nfe
                    Case GerNotaFiscalEntrada.TipoNF.Produto
                        If ListaItensProdutos.Count > 0 Then
                            For Each ItemProduto As ItensNotasFiscaisEntProduto In ListaItensProdutos
                                ResultadoValidacao.AddResultado(ItemProduto.Validar(NotaFiscalEnt.Especie_nfe, NotaFiscalEnt.UFNf_nfe, UFFornecedor, NotaFiscalEnt.NFePropria_nfe, PermiteCFOPDeExceção, NotaFiscalEntElet.CRT_nfee), True)
                            Next
                            ResultadoValidacao.AddResultado(NotaFiscalEntTotalProduto.Validar(), True)
                        Else
                            ResultadoValidacao.AddMensagem("O documento fiscal deverá conter pelo menos um item de produto.")
                            ResultadoValidacao.Sucesso = False
                        End If

                    Case GerNotaFiscalEntrada.TipoNF.Servico
                        If ListaItensServicos.Count > 0 Then
                            For Each ItemServico As ItensNotasFiscaisEntServico In ListaItensServicos
                                ResultadoValidacao.AddResultado(ItemServico.Validar(NotaFiscalEnt.Especie_nfe, NotaFiscalEnt.UFNf_nfe, UFFornecedor), True)
                            Next
                            ResultadoValidacao.AddResultado(NotaFiscalEntTotalServico.Validar(), True)
                        Else
                            ResultadoValidacao.AddMensagem("O documento fiscal deverá conter pelo menos um item de serviço.")
                            ResultadoValidacao.Sucesso = False
                        End If
                    ' The combined type needs at least one product item and at least one service
                    ' item; each missing kind adds its own message.
                    Case GerNotaFiscalEntrada.TipoNF.ProdutoServico
                        If ListaItensProdutos.Count > 0 Then
                            For Each ItemProduto As ItensNotasFiscaisEntProduto In ListaItensProdutos
                                ResultadoValidacao.AddResultado(ItemProduto.Validar(NotaFiscalEnt.Especie_nfe, NotaFiscalEnt.UFNf_nfe, UFFornecedor, NotaFiscalEnt.NFePropria_nfe, PermiteCFOPDeExceção, NotaFiscalEntElet.CRT_nfee), True)
                            Next
                            ResultadoValidacao.AddResultado(NotaFiscalEntTotalProduto.Validar(), True)
                        Else
                            ResultadoValidacao.AddMensagem("O documento fiscal deverá conter pelo menos um item de produto.")
                            ResultadoValidacao.Sucesso = False
                        End If

                        If ListaItensServicos.Count > 0 Then
                            For Each ItemServico As ItensNotasFiscaisEntServico In ListaItensServicos
                                ResultadoValidacao.AddResultado(ItemServico.Validar(NotaFiscalEnt.Especie_nfe, NotaFiscalEnt.UFNf_nfe, UFFornecedor), True)
                            Next
                            ResultadoValidacao.AddResultado(NotaFiscalEntTotalServico.Validar(), True)
                        Else
                            ResultadoValidacao.AddMensagem("O documento fiscal deverá conter pelo menos um item de serviço.")
                            ResultadoValidacao.Sucesso = False
                        End If
                End Select

                ' Transport is checked only when freight is non-null, the same test Salvar uses
                ' before writing it.
                If NotaFiscalEntTransportePreenchida() Then
                    ResultadoValidacao.AddResultado(NotaFiscalEntTransporte.Validar, True)
                End If

                Return ResultadoValidacao

            Catch Ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Loads only the Status_nfe column for the given company and number and returns it; Salvar
        ''' compares it with the in-memory status to avoid rewriting an unchanged value.
        ''' </summary>
        Public Function BuscarStatus(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Integer
            Try
                Dim objNotasFiscaisEntCmd As New Repositorio.NotasFiscaisEnt
                objNotasFiscaisEntCmd.Query.AddResultColumn("Status_nfe")
                objNotasFiscaisEntCmd.Where.Empresa_nfe.Value = CodigoEmpresa
                objNotasFiscaisEntCmd.Where.Num_nfe.Value = NumeroNF
                objNotasFiscaisEntCmd.Query.Load()
                Return objNotasFiscaisEntCmd.Status_nfe
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Looks up description, unit, NCM, CEST and application for a new item in one of three
        ''' catalogues chosen by tipoConsulta: 0 reads PrdSrv by numeric code, 1 reads InsumosGeral
        ''' with its unit, and 2 reads Composicoes. Every branch aliases its columns to CodProd,
        ''' DescrProd, UnidProd, NCMProd, Num_api and CESTProd, so callers read one shape. Any other
        ''' tipoConsulta leaves the SQL text empty.
        ''' </summary>
        Public Function BuscarDadosNovoItemNFEnt(ByVal codEmpresa As Integer, ByVal codProduto As String, ByVal tipoConsulta As Integer) As Recordset
            Dim objNotasFiscaisEntCmd As New Repositorio.NotasFiscaisEnt()
            Dim sSQL As New Text.StringBuilder
            Try

                'Buscar o produto conforme o tipo escolhido
                Select Case tipoConsulta
                    Case 0
                        sSQL.AppendLine("SELECT NumProd_psc As CodProd, Descricao_psc As DescrProd, Unidade_psc As UnidProd, ")
                        sSQL.AppendLine("    NCM_psc As NCMProd, AplicacaoProdInsumo.Num_api, CEST_psc As CESTProd ")
                        sSQL.AppendLine("FROM PrdSrv  ")
                        sSQL.AppendLine("LEFT JOIN AplicacaoProdInsumo ")
                        sSQL.AppendLine("   ON AplicacaoProdInsumo.Num_api = PrdSrv.NumApi_psc AND AtInat_api = 0 AND UsoPara_api IN (0,2) ")
                        ' Integer.Parse throws FormatException for a non-numeric code; for
                        ' example, "15" becomes 15, while "A15" fails before any query runs.
                        sSQL.AppendLine($"WHERE NumProd_psc = {Integer.Parse(codProduto)}")
                    Case 1
                        sSQL.AppendLine("SELECT InsumosGeral.Cod_ins AS CodProd, InsumosGeral.Descr_ins AS DescrProd, ")
                        sSQL.AppendLine("   UnidInsumoGeral.CodUn_UnIns AS UnidProd, InsumosGeral.ncm_ins AS NCMProd, ")
                        sSQL.AppendLine("   AplicacaoProdInsumo.Num_api, InsumosGeral.cest_ins AS CESTProd ")
                        sSQL.AppendLine("FROM InsumosGeral ")
                        sSQL.AppendLine("LEFT JOIN UnidInsumoGeral ")
                        sSQL.AppendLine("   ON UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins ")
                        ' Only units flagged Padrao_UnIns = 1 are joined, and the LEFT JOIN still
                        ' returns the input with a null unit when none is flagged.
                        sSQL.AppendLine("   AND UnidInsumoGeral.Padrao_UnIns = 1 ")
                        sSQL.AppendLine("LEFT JOIN AplicacaoProdInsumo ")
                        sSQL.AppendLine("   ON AplicacaoProdInsumo.Num_api = InsumosGeral.NumApi_ins AND AtInat_api = 0 AND UsoPara_api IN (0,2) ")
                        ' Doubling single quotes keeps the code inside the literal; for example,
                        ' O'1 is sent as 'O''1'.
                        sSQL.AppendLine($"WHERE InsumosGeral.Cod_ins = '{Replace(codProduto, "'", "''")}'")
                    Case 2
                        sSQL.AppendLine("SELECT Cod_comp AS CodProd, Descr_comp AS DescrProd, ")
                        sSQL.AppendLine("   Unid_comp AS UnidProd, ncm_comp AS NCMProd, ")
                        sSQL.AppendLine("   AplicacaoProdInsumo.Num_api, cest_comp AS CESTProd ")
                        sSQL.AppendLine("FROM Composicoes ")
                        sSQL.AppendLine("LEFT JOIN AplicacaoProdInsumo ")
                        sSQL.AppendLine("   ON AplicacaoProdInsumo.Num_api = Composicoes.NumApi_comp AND AtInat_api = 0 AND UsoPara_api IN (0,2) ")
                        sSQL.AppendLine($"WHERE Cod_comp = '{Replace(codProduto, "'", "''")}'")

                End Select

                Return objNotasFiscaisEntCmd.LoadSqlRecordset(sSQL.ToString)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the given person when active. When that person is also Tipo_pes 1 with a
        ''' non-empty CPF_pes, it adds every person whose CPF_pes shares the same first eight
        ''' characters. UNION drops duplicate rows, so the given person, which also matches its own
        ''' prefix, is listed once.
        ''' </summary>
        Public Function BuscarMatrizFiliaisNF(ByVal codEmpresa As Integer) As Recordset
            Dim objPessoaCmd As New Repositorio.Pessoas
            Dim sSQL As New Text.StringBuilder

            Try

                sSQL.AppendLine("SELECT Cod_Pes, Nome_pes, CPF_pes")
                sSQL.AppendLine("FROM Pessoas")
                sSQL.AppendLine($"WHERE Cod_pes = {codEmpresa}")
                sSQL.AppendLine("   AND AtInat_pes = 0")
                sSQL.AppendLine("UNION")
                sSQL.AppendLine("SELECT Cod_Pes, Nome_pes, CPF_pes")
                sSQL.AppendLine("FROM Pessoas")
                sSQL.AppendLine("INNER JOIN(")
                sSQL.AppendLine("   SELECT Cod_Pes AS Codigo, Nome_pes AS Nome, CPF_pes AS CPF")
                sSQL.AppendLine("   FROM Pessoas")
                sSQL.AppendLine("   WHERE AtInat_pes = 0")
                sSQL.AppendLine("      AND Tipo_pes = 1")
                sSQL.AppendLine($"      AND Cod_pes = {codEmpresa}")
                sSQL.AppendLine("      AND NOT (Cpf_pes = '' OR Cpf_pes IS NULL)")
                sSQL.AppendLine(") AS Fornecedor")
                ' Prefix match: CPF_pes values 12345678000199 and 12345678000270 share 12345678,
                ' so both rows appear. The outer Pessoas rows are not filtered on AtInat_pes.
                sSQL.AppendLine("   ON SUBSTRING(Pessoas.CPF_pes, 1, 8) = SUBSTRING(Fornecedor.CPF, 1, 8)")
                sSQL.AppendLine("ORDER BY cod_pes")

                Return objPessoaCmd.LoadSqlRecordset(sSQL.ToString)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Delegates to GerInsumosGeral.ListarInsumos with tipoProduto unchanged.
        ''' </summary>
        Public Function ListarInsumos(ByVal tipoProduto As Byte) As Recordset
            Dim objInsumoCmd As New Comp.GerInsumosGeral()

            Try

                Return objInsumoCmd.ListarInsumos(tipoProduto)

            Catch ex As Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Loads every model with AtInat_mnf = 0 and returns the repository object holding them.
        ''' </summary>
        Public Function ListarModeloNF() As Repositorio.ModeloNF
            Dim ObjModeloNF As New Repositorio.ModeloNF()
            Try
                ObjModeloNF.Where.AtInat_mnf.Value = 0
                ObjModeloNF.Query.Load()
                Return ObjModeloNF
            Catch Ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same filter plus the model code, ordered by DataCad_mnf descending, so the first row is
        ''' the most recently registered model.
        ''' </summary>
        Public Function ListarModeloNFPorCodigo(ByVal codigoModelo As Integer) As Repositorio.ModeloNF
            Dim ObjModeloNF As New Repositorio.ModeloNF()
            Try
                ObjModeloNF.Where.AtInat_mnf.Value = 0
                ObjModeloNF.Where.CodModelo_mnf.Value = codigoModelo
                ObjModeloNF.Query.AddOrderBy("DataCad_mnf", DAL.WhereParameter.Dir.DESC)
                ObjModeloNF.Query.Load()
                Return ObjModeloNF
            Catch Ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads a model by primary key and returns its CodModelo_mnf, or an empty string when no
        ''' row matches; Validar passes the result to the access-key checks.
        ''' </summary>
        Public Function BuscarModeloNFPorChave(ByVal Num_mnf As Integer) As String
            Dim ObjModeloNF As New Repositorio.ModeloNF()
            Try
                ObjModeloNF.LoadByPrimaryKey(Num_mnf)

                If ObjModeloNF.DefaultView.EOF Then
                    Return ""
                Else
                    Return ObjModeloNF.CodModelo_mnf
                End If
            Catch Ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Lists the payment processes linked to a document. The derived Processes table joins
        ''' Parc_Proc rows whose status is not 2 with their Dados_Proc, reports status 3 as 1, and
        ''' appends ContasPagas rows as status 2 through UNION ALL. The whole query is then wrapped
        ''' in an outer SELECT.
        ''' </summary>
        Public Function BuscarProcessosVinculados(ByVal codigoEmpresa As Integer, ByVal numNF As Integer, ByVal buscarProcessosPrincipais As Boolean, ByVal buscarSomenteProcessos As Boolean) As Recordset
            Dim objNotasFiscaisEnt As New Repositorio.NotasFiscaisEnt
            Dim sSQL As New Text.StringBuilder

            Try
                ' Without the parcel number, date and value, DISTINCT collapses all parcels of a
                ' process into one row; the other column list returns one row per parcel.
                If buscarSomenteProcessos Then
                    sSQL.AppendLine("SELECT DISTINCT NotFisc_Proc.Empresa_proc, NotFisc_Proc.Obra_Proc, NotFisc_Proc.Num_Proc, ")
                    sSQL.AppendLine("	Serie_nfe, Especie_nfe, NumNfAux_nfe, Usuario_nfe, Tipo_nfe, DataCad_nfe, Num_nfe, ")
                    sSQL.AppendLine("	CodPes_nfe, DataEmis_nfe, DataSaiEnt_nfe,  ReterImposto_ProcPar AS ProcessoServico, ")
                    sSQL.AppendLine("    Processos.Contrato_Proc, Processos.CodMed_Proc, Processos.CodForn_proc ")
                Else
                    sSQL.AppendLine("SELECT DISTINCT Processos.StatusParc, NotFisc_Proc.Empresa_proc, NotFisc_Proc.Obra_Proc, ")
                    sSQL.AppendLine("	NotFisc_Proc.Num_Proc, NotFisc_Proc.NumParc_Proc, Processos.DataProc, ")
                    sSQL.AppendLine("	Serie_nfe, Especie_nfe, NumNfAux_nfe, Usuario_nfe, Tipo_nfe, DataCad_nfe, Num_nfe, ")
                    sSQL.AppendLine("	CodPes_nfe, DataEmis_nfe, DataSaiEnt_nfe,  ReterImposto_ProcPar AS ProcessoServico, Processos.ValorParcela ")
                End If
                sSQL.AppendLine("FROM NotasFiscaisEnt ")
                sSQL.AppendLine("INNER JOIN Notfisc_Proc ")
                sSQL.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = Notfisc_Proc.Empresa_proc ")
                sSQL.AppendLine("	And NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc ")
                sSQL.AppendLine("INNER JOIN ( ")
                sSQL.AppendLine("              SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc, ")
                sSQL.AppendLine("				      CASE WHEN StatusParc_proc = 3 THEN 1 ELSE StatusParc_proc END AS StatusParc, ")
                sSQL.AppendLine("				      Parc_Proc.DtPagParc_Proc AS DataProc, Dados_Proc.TipoDoc_Proc AS TipoProcesso, ")
                sSQL.AppendLine("                      ValorParc_Proc As ValorParcela, Dados_Proc.Contrato_Proc, Dados_Proc.CodMed_Proc, Dados_Proc.CodForn_proc ")
                sSQL.AppendLine("			      FROM Parc_Proc ")
                sSQL.AppendLine("			      INNER JOIN Dados_Proc ")
                sSQL.AppendLine("				      ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc ")
                sSQL.AppendLine("				      And Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc ")
                sSQL.AppendLine("				      And Parc_Proc.Num_Proc = Dados_Proc.Num_Proc ")
                sSQL.AppendLine("			      WHERE Parc_Proc.StatusParc_proc <> 2 ")
                sSQL.AppendLine("			      UNION ALL ")
                sSQL.AppendLine("			      SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag, ")
                sSQL.AppendLine("				      2 AS StatusParc, ContasPagas.DataEmissao_Pag AS DataProc, TipoProc_Pag AS TipoProcesso, ")
                sSQL.AppendLine("                      ValorProc_Pag As ValorParcela, ContasPagas.Contrato_Pag, ContasPagas.CodMed_Pag, ContasPagas.CodForn_pag ")
                sSQL.AppendLine("			      FROM ContasPagas ")
                sSQL.AppendLine(") AS Processos ")
                sSQL.AppendLine("	ON Processos.Empresa_proc = NotFisc_Proc.Empresa_proc ")
                sSQL.AppendLine("	And Processos.Obra_proc = NotFisc_Proc.Obra_proc ")
                sSQL.AppendLine("	And Processos.Num_proc = NotFisc_Proc.Num_proc ")
                sSQL.AppendLine("	And Processos.NumParc_proc = NotFisc_Proc.NumParc_proc ")
                sSQL.AppendLine("INNER JOIN DadosProcParam")
                sSQL.AppendLine("	ON Processos.Empresa_proc = Empresa_ProcPar ")
                sSQL.AppendLine("	And Processos.Obra_Proc = Obra_ProcPar ")
                sSQL.AppendLine("	And Processos.Num_Proc = NumProc_ProcPar ")
                ' AppendFormat adds no line break, so each call is followed by AppendLine("") to
                ' keep the next condition on its own line.
                sSQL.AppendFormat("WHERE NotasFiscaisEnt.Empresa_nfe = {0} ", codigoEmpresa)
                sSQL.AppendLine("")
                sSQL.AppendFormat("   And NotasFiscaisEnt.Num_nfe = {0} ", numNF)
                sSQL.AppendLine("")
                ' Restricts the result to processes whose TipoProcesso is not 3 and whose
                ' TipoImposto_ProcPar is 0.
                If buscarProcessosPrincipais Then
                    sSQL.AppendLine("   And (Processos.TipoProcesso <> 3 And TipoImposto_ProcPar = 0) ")
                End If

                ' Retorna a consulta
                Return objNotasFiscaisEnt.LoadSqlRecordset("SELECT * FROM (" & sSQL.ToString & ") AS Processos")

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the CaixaObra rows for the document with the person name, input description and
        ''' unit, and the document's NumNfAux_nfe. The LEFT JOINs keep a row even when the person,
        ''' input or document is not found.
        ''' </summary>
        Public Function BuscarVinculoCaixaDeObra(ByVal codigoEmpresa As Integer, ByVal numNF As Integer) As Recordset
            Dim objNotasFiscaisEnt As New Repositorio.NotasFiscaisEnt
            Dim sSQL As New Text.StringBuilder

            Try

                sSQL.AppendLine("SELECT CaixaObra.*, Pessoas.Nome_pes, InsumosGeral.Descr_ins, InsumosGeral.Unid_ins,")
                ' Total is computed per row; for example, Qtde_cx 2.5 and Preco_cx 40 give Total
                ' 100.
                sSQL.AppendLine("   (CaixaObra.Qtde_cx * CaixaObra.Preco_cx) as Total, NotasFiscaisEnt.NumNfAux_nfe")
                sSQL.AppendLine("FROM CaixaObra")
                sSQL.AppendLine("LEFT JOIN Pessoas")
                sSQL.AppendLine("   ON CaixaObra.CodPes_cx = Pessoas.Cod_pes")
                sSQL.AppendLine("LEFT JOIN InsumosGeral")
                sSQL.AppendLine("   ON CaixaObra.CodIns_cx = InsumosGeral.Cod_ins")
                sSQL.AppendLine("LEFT JOIN NotasFiscaisEnt")
                sSQL.AppendLine("   ON NotasFiscaisEnt.Empresa_nfe = CaixaObra.Empresa_Cx")
                sSQL.AppendLine("   AND NotasFiscaisEnt.Num_nfe = CaixaObra.NumNfe_Cx")

                sSQL.AppendLine($"WHERE CaixaObra.Empresa_Cx = {codigoEmpresa}")
                sSQL.AppendLine($"   AND CaixaObra.NumNfe_Cx = {numNF}")

                ' Retorna a consulta
                Return objNotasFiscaisEnt.LoadSqlRecordset(sSQL.ToString)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Searches for stored documents that match data typed on the entry screen. Third-party
        ''' electronic NF or CT with a usable key are matched by ChaveNFe_nfe alone. Other documents
        ''' are matched by person, species, electronic flag, type and number, plus series except for
        ''' third-party electronic service NF. A positive numNF further narrows the search to that
        ''' internal number.
        ''' </summary>
        Public Function BuscarDadosGeraisNFEntrada(ByVal codigoEmpresa As Integer, ByVal codigoPessoa As Integer, ByVal numNFInformado As String, ByVal serieNF As String, ByVal especieNF As String, Optional ByVal numNF As Integer = 0, Optional ByVal NFEletronica As Byte = 0, Optional ByVal tipoNF As Byte = 0, Optional ByVal chaveNF As String = "", Optional ByVal EmissPropria As Boolean = False) As Recordset

            Dim objNotasFiscaisEnt As New Repositorio.NotasFiscaisEnt
            Dim objGerConfigUAU As New GerConfiguracoesUAU()
            Dim sSQL As New Text.StringBuilder

            Try

                sSQL.AppendLine("SELECT NotasFiscaisEnt.*,CodigoServicoFiscal.Descr_csf, CodigoServicoFiscal.CodigoCsrf_csf, Empresas.Desc_emp, NotasFiscaisEnt.TipoContribuinteICMS_nfe, NotasFiscaisEnt.CodTributacaoMunicipio_nfe, NotasFiscaisEnt.CEIObra_nfe,")
                sSQL.AppendLine(" NotasFiscaisEnt.CodFisc_nfe, ModeloNF.CodModelo_mnf, ModeloNF.Descr_mnf, TabTipoServicoReinf.Descr_ttsr, TabNaturezaRendimentoReinf.Descr_tnrr, TabNBS.Descr_nbs, CodigoServicoFiscal.NumClassTrib_csf ")
                sSQL.AppendLine("FROM NotasFiscaisEnt")
                sSQL.AppendLine("INNER JOIN Empresas")
                sSQL.AppendLine("   ON NotasFiscaisEnt.EmpresaEscr_nfe = Empresas.Codigo_emp")
                sSQL.AppendLine("LEFT JOIN ModeloNF")
                sSQL.AppendLine("   ON NotasFiscaisEnt.NumMnf_nfe = ModeloNF.Num_mnf")
                sSQL.AppendLine("LEFT JOIN CodigoServicoFiscal")
                sSQL.AppendLine("ON CodigoServicoFiscal.Num_csf = NotasFiscaisEnt.NumCsf_nfe")
                sSQL.AppendLine("LEFT JOIN TabTipoServicoReinf")
                sSQL.AppendLine("ON Codigo_ttsr = NotasFiscaisEnt.CodigoTtsr_nfe")
                sSQL.AppendLine("LEFT JOIN TabNaturezaRendimentoReinf")
                sSQL.AppendLine("ON codigo_tnrr = NotasFiscaisEnt.CodigoTnrr_nfe")
                sSQL.AppendLine("LEFT JOIN TabNBS")
                sSQL.AppendLine("ON TabNBS.Codigo_nbs = NotasFiscaisEnt.CodigoNbs_nfe ")
                sSQL.AppendLine($"WHERE Empresa_nfe = {codigoEmpresa}")

                ' For tipoNF 0 or 3 the key search stays enabled even with an empty or short key;
                ' any other type needs a chaveNF of exactly 50 characters.
                Dim buscarPelaChave As Boolean = True

                Select Case tipoNF
                    Case 0
                        'Nada é processado, é buscado de acordo com a old
                    Case 3
                        'Nada é processado, é buscado de acordo com a old
                    Case Else
                        If IsNothing(chaveNF) OrElse chaveNF.Length <> 50 Then
                            buscarPelaChave = False
                        End If
                End Select

                ' Example: species "NF", NFEletronica 1, EmissPropria False and a tipoNF other
                ' than 0 or 3 with a 50-character key adds only the key condition, while the same
                ' data with a shorter key falls to the field-based search. With tipoNF 0 and an
                ' empty key, the condition matches only documents stored without a key.
                If buscarPelaChave AndAlso (especieNF = "NF" OrElse especieNF = "CT") AndAlso (NFEletronica = 1 AndAlso EmissPropria = False) Then
                    sSQL.AppendLine($"   AND COALESCE(ChaveNFe_nfe, '') = '{Replace(chaveNF, "'", "''")}'")
                Else

                    ' Third-party electronic service NF is matched without a series condition.
                    If tipoNF = GerNotaFiscalEntrada.TipoNF.Servico AndAlso especieNF = "NF" AndAlso NFEletronica = 1 AndAlso EmissPropria = False Then
                        sSQL.AppendLine($"   AND CodPes_nfe = {codigoPessoa}")
                        sSQL.AppendLine($"   AND Tipo_nfe = {tipoNF}")
                        sSQL.AppendLine($"   AND Especie_nfe = '{Replace(especieNF, "'", "''")}'")
                        sSQL.AppendLine($"   AND NfEletronica_nfe = {NFEletronica}")
                    Else
                        ' Type 3 is searched as Servico in this branch.
                        If tipoNF = 3 Then
                            tipoNF = GerNotaFiscalEntrada.TipoNF.Servico
                        End If
                        sSQL.AppendLine($"   AND CodPes_nfe = {codigoPessoa}")
                        sSQL.AppendLine($"   AND Especie_nfe = '{Replace(especieNF, "'", "''")}'")
                        sSQL.AppendLine($"   AND Serie_nfe = '{Replace(serieNF, "'", "''")}'")
                        sSQL.AppendLine($"   AND NfEletronica_nfe = {NFEletronica}")
                        sSQL.AppendLine($"   AND Tipo_nfe = {tipoNF}")
                    End If

                    ' When company config WDesconsiderarZeroEsqNFE is "1", a positive numeric
                    ' number is compared with leading zeros stripped on both sides; otherwise the
                    ' stored number must match exactly.
                    If objGerConfigUAU.ConsultaConfigEmpresa(codigoEmpresa, "WDesconsiderarZeroEsqNFE", "") = "1" Then
                        ' A value that Dbl reads as zero or less, such as "0", is still compared
                        ' exactly. A positive value that IsNumeric rejects adds no number
                        ' condition at all.
                        If MetodosGerais.Dbl(numNFInformado) <= 0 Then
                            sSQL.AppendLine($"   AND NumNfAux_nfe = '{Replace(numNFInformado, "'", "''")}'")
                        Else
                            If IsNumeric(numNFInformado) Then
                                sSQL.AppendLine($"   AND (ISNUMERIC(NumNfAux_nfe) = 1) ")
                                sSQL.AppendLine("   AND NumNfAux_nfe NOT LIKE '%[^0-9]%'")
                                ' PATINDEX finds the first character in a-z, comma or 1-9, so a
                                ' stored "00123" is cut to "123" and compared with
                                ' "000123".TrimStart("0"c), which is "123". The two preceding
                                ' conditions limit the match to stored numbers made only of
                                ' digits.
                                sSQL.AppendLine($"   AND SUBSTRING(NumNfAux_nfe, PATINDEX('%[a-z,1-9]%', NumNfAux_nfe), LEN(NumNfAux_nfe)) = '{CStr(numNFInformado).TrimStart("0"c)}'")
                            End If
                        End If
                    Else
                        sSQL.AppendLine($"   AND NumNfAux_nfe = '{Replace(numNFInformado, "'", "''")}'")
                    End If

                End If

                ' The default numNF of 0 adds no condition.
                If numNF > 0 Then
                    sSQL.AppendLine($"   AND Num_nfe = {numNF}")
                End If

                ' Retorna a consulta
                Return objNotasFiscaisEnt.LoadSqlRecordset(sSQL.ToString)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads one stored document by company and internal number, using the header joins of
        ''' BuscarDadosGeraisNFEntrada with a shorter column list.
        ''' </summary>
        Public Function BuscarDadosGeraisNFEntradaPorNumNF(ByVal codigoEmpresa As Int16, ByVal numNF As Integer) As Recordset

            Dim objNotasFiscaisEnt As New Repositorio.NotasFiscaisEnt
            Dim sSQL As New Text.StringBuilder

            Try

                sSQL.AppendLine("SELECT NotasFiscaisEnt.*,CodigoServicoFiscal.Descr_csf, CodigoServicoFiscal.CodigoCsrf_csf, Empresas.Desc_emp, NotasFiscaisEnt.TipoContribuinteICMS_nfe, NotasFiscaisEnt.CodTributacaoMunicipio_nfe, NotasFiscaisEnt.CEIObra_nfe,")
                sSQL.AppendLine(" NotasFiscaisEnt.CodFisc_nfe, ModeloNF.CodModelo_mnf, ModeloNF.Descr_mnf, TabTipoServicoReinf.Descr_ttsr")
                sSQL.AppendLine("FROM NotasFiscaisEnt")
                sSQL.AppendLine("INNER JOIN Empresas")
                sSQL.AppendLine("   ON NotasFiscaisEnt.EmpresaEscr_nfe = Empresas.Codigo_emp")
                sSQL.AppendLine("LEFT JOIN ModeloNF")
                sSQL.AppendLine("   ON NotasFiscaisEnt.NumMnf_nfe = ModeloNF.Num_mnf")
                sSQL.AppendLine("LEFT JOIN CodigoServicoFiscal")
                sSQL.AppendLine("ON CodigoServicoFiscal.Num_csf = NotasFiscaisEnt.NumCsf_nfe")
                sSQL.AppendLine("LEFT JOIN TabTipoServicoReinf")
                sSQL.AppendLine("ON Codigo_ttsr = NotasFiscaisEnt.CodigoTtsr_nfe")

                sSQL.AppendLine($"WHERE Empresa_nfe = {codigoEmpresa}")
                sSQL.AppendLine($"  AND Num_nfe = {numNF}")

                ' Retorna a consulta
                Return objNotasFiscaisEnt.LoadSqlRecordset(sSQL.ToString)

            Catch ex As Exception
                Throw
            End Try
        End Function


#Region " Nota Fiscal Completa Preenchida "

        ''' <summary>
        ''' Counts as filled once the company code is positive; no other field is checked.
        ''' </summary>
        Public Function NotaFiscalPreenchida() As Boolean
            Return (NotaFiscalEnt.Empresa_nfe > 0)
        End Function

        ''' <summary>
        ''' True only for product or product-and-service documents that are both electronic and
        ''' own-issued; Salvar uses this to save or delete the electronic row.
        ''' </summary>
        Public Function NotaFiscalEntEletPreenchida() As Boolean
            Return ((NotaFiscalEnt.Tipo_nfe = GerNotaFiscalEntrada.TipoNF.Produto) Or (NotaFiscalEnt.Tipo_nfe = GerNotaFiscalEntrada.TipoNF.ProdutoServico)) And (NotaFiscalEnt.NfEletronica_nfe) And (NotaFiscalEnt.NFePropria_nfe)
        End Function

        ''' <summary>
        ''' A zero or negative total counts as not filled, so Salvar does not write the row.
        ''' </summary>
        Public Function NotaFiscalEntTotalProdutoPreenchida() As Boolean
            Return NotaFiscalEntTotalProduto.ValTotProd_nfetp > 0
        End Function

        Public Function NotaFiscalEntTotalServicoPreenchida() As Boolean
            Return NotaFiscalEntTotalServico.ValTotServ_nfets > 0
        End Function

        ''' <summary>
        ''' Depends on the constructor having set Frete_nfet to null; any freight value, zero
        ''' included, makes transport count as filled.
        ''' </summary>
        Public Function NotaFiscalEntTransportePreenchida() As Boolean
            Return Not Me.NotaFiscalEntTransporte.IsColumnNullBase(Me.NotaFiscalEntTransporte.ColumnNames.Frete_nfet)
        End Function

        ''' <summary>
        ''' Header-level checks covering key, number, series, sender, model and access key by
        ''' species and type, dates, UFs, total value, species, period closing and tax regime. A
        ''' failed check appends its message and clears Sucesso without stopping, so all failures
        ''' come back together.
        ''' </summary>
        Public Function Validar(ByVal UsuarioLogado As String) As ResultadoExecucao

            Dim objResultadoExecucao As New ResultadoExecucao
            Dim objResultadoExecValidacaoFechamento As New ResultadoExecucao
            Dim objValidacoesNotaFiscal As New Validacoes.ValidacoesNotaFiscal()
            Dim objGerCFOP As New GerCFOP()
            Dim UFFornecedor = RetornarUFFornecedor()
            Dim objGerConfigUAU As New Comp.GerConfiguracoesUAU()
            Dim permiteIBGEIgualZero As Boolean = False

            Try

                objResultadoExecucao.Sucesso = True

                Dim mensagem As String = ""

                ' A company code of 0 or less fails this check.
                If NotaFiscalEnt.Empresa_nfe <= 0 Then
                    objResultadoExecucao.AddMensagem("A Empresa da nota fiscal não foi informada.")
                    objResultadoExecucao.Sucesso = False
                End If

                If NotaFiscalEnt.Num_nfe <= 0 Then
                    objResultadoExecucao.AddMensagem("O número do contrato não foi validado.")
                    objResultadoExecucao.Sucesso = False
                End If

                If Not objValidacoesNotaFiscal.FoiInformadoNumeroNota(NotaFiscalEnt.NumNfAux_nfe) Then
                    objResultadoExecucao.AddMensagem("Informe o número do documento fiscal.")
                    objResultadoExecucao.Sucesso = False
                End If

                If Not objValidacoesNotaFiscal.FoiInformadoSerieNota(NotaFiscalEnt.Serie_nfe) Then
                    objResultadoExecucao.AddMensagem("Verifique se a série está selecionada e cadastrada no sistema.")
                    objResultadoExecucao.Sucesso = False
                End If

                If Not objValidacoesNotaFiscal.FoiInformadoRemetente(NotaFiscalEnt.CodPes_nfe) Then
                    objResultadoExecucao.AddMensagem("Selecione o remetente do documento fiscal.")
                    objResultadoExecucao.Sucesso = False
                End If

                Select Case NotaFiscalEnt.Especie_nfe
                    Case "NF", "CT", "CF"
                        ' NF, CT and CF need a model. A null NumMnf_nfe fails here before CStr
                        ' runs, because OrElse short-circuits.
                        If (NotaFiscalEnt.IsColumnNull(NotaFiscalEnt.ColumnNames.NumMnf_nfe)) OrElse (Not objValidacoesNotaFiscal.FoiInformadoModelo(CStr(NotaFiscalEnt.NumMnf_nfe))) Then
                            objResultadoExecucao.AddMensagem("O modelo do documento fiscal é obrigatório quando a espécie for NF, CT ou CF.")
                            objResultadoExecucao.Sucesso = False
                        End If

                        Select Case NotaFiscalEnt.Tipo_nfe
                            Case GerNotaFiscalEntrada.TipoNF.Produto, GerNotaFiscalEntrada.TipoNF.ProdutoServico
                                If Not objValidacoesNotaFiscal.ChaveNFeEstaValida(NotaFiscalEnt.ChaveNFe_nfe) Then
                                    objResultadoExecucao.AddMensagem("O campo 'Chave NFe' deve ser preenchido com valores númericos.")
                                    objResultadoExecucao.Sucesso = False
                                End If

                                If NotaFiscalEnt.NfEletronica_nfe Then
                                    If NotaFiscalEnt.NFePropria_nfe Then
                                        ' Own-issued product documents with a number are checked
                                        ' against the IBGE code and CNPJ of the bookkeeping
                                        ' company's address, so that address must be in the list.
                                        If NotaFiscalEnt.Tipo_nfe = GerNotaFiscalEntrada.TipoNF.Produto And NotaFiscalEnt.NumNfAux_nfe <> 0 Then

                                            ' Num_nfe is passed as 1 when it is still 0, through
                                            ' IIf.
                                            If Not objValidacoesNotaFiscal.ValidaChaveNFe(mensagem, RetornarIBGEEmpresaEscrituracao(), NotaFiscalEnt.DataEmis_nfe, RetornarCNPJEmpresaEscrituracao(),
                                            BuscarModeloNFPorChave(NotaFiscalEnt.NumMnf_nfe), NotaFiscalEnt.Serie_nfe, NotaFiscalEnt.NumNfAux_nfe, 1, IIf(NotaFiscalEnt.Num_nfe = 0, 1, NotaFiscalEnt.Num_nfe), NotaFiscalEnt.ChaveNFe_nfe, GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao) Then

                                                ' A message is added only when ValidaChaveNFe
                                                ' supplied one; a False result with an empty
                                                ' mensagem does not count as a failure.
                                                If Not String.IsNullOrEmpty(mensagem) Then
                                                    objResultadoExecucao.AddMensagem(mensagem)
                                                    objResultadoExecucao.Sucesso = False
                                                End If

                                            End If

                                        End If
                                    Else
                                        ' Third-party electronic documents must carry a key.
                                        If Not objValidacoesNotaFiscal.FoiInformadoChaveNFeParaNotaEletronica(NotaFiscalEnt.ChaveNFe_nfe) Then
                                            objResultadoExecucao.AddMensagem("Informe a chave da NF-e.")
                                            objResultadoExecucao.Sucesso = False
                                        End If

                                        ' The detailed key check runs unless the general config
                                        ' WNaoValidarChaveNFe holds something other than "NAO"; a
                                        ' missing setting defaults to "NAO", so the check runs.
                                        ' permiteIBGEIgualZero is True only when company config
                                        ' WDesconsiderarZeroEsqNFE is "1".
                                        If objGerConfigUAU.ConsultarConfigGerais("ConfGeral", "WNaoValidarChaveNFe", "NAO").ToUpper() = "NAO" Then

                                            'Verifica de existe a configuração e se ela esta marcada como SIM
                                            If objGerConfigUAU.ConsultaConfigEmpresa(NotaFiscalEnt.Empresa_nfe, "WDesconsiderarZeroEsqNFE", "") = "1" Then
                                                permiteIBGEIgualZero = True
                                            Else
                                                permiteIBGEIgualZero = False
                                            End If

                                            ' Uses the emitter's IBGE code and CNPJ, so an emitter
                                            ' address is required on this path too.
                                            If Not objValidacoesNotaFiscal.ValidaChaveNFe(mensagem, RetornarIBGEFornecedor(), NotaFiscalEnt.DataEmis_nfe, RetornarCNPJFornecedor(), BuscarModeloNFPorChave(NotaFiscalEnt.NumMnf_nfe), NotaFiscalEnt.Serie_nfe, NotaFiscalEnt.NumNfAux_nfe, 1,
                                               1, NotaFiscalEnt.ChaveNFe_nfe, GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, permiteIBGEIgualZero, True, NotaFiscalAvulsa, VincCaixaObra) Then

                                                If Not String.IsNullOrEmpty(mensagem) Then
                                                    objResultadoExecucao.AddMensagem(mensagem)
                                                    objResultadoExecucao.Sucesso = False
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                        End Select
                End Select

                If Not objValidacoesNotaFiscal.FoiInformadoData(NotaFiscalEnt.DataEmis_nfe) Then
                    objResultadoExecucao.AddMensagem("A data de emissão/saída do documento fiscal deve ser informada.")
                    objResultadoExecucao.Sucesso = False
                End If

                If Not objValidacoesNotaFiscal.FoiInformadoUF(NotaFiscalEnt.UFNf_nfe) Then
                    objResultadoExecucao.AddMensagem("Informe a UF de lançamento do documento fiscal," & vbCrLf & " preenchendo o endereço da empresa de escrituração no folder ''Endereços'' do documento fiscal.")
                    objResultadoExecucao.Sucesso = False
                End If

                If objValidacoesNotaFiscal.UFMaiorQueDoisCaracteres(NotaFiscalEnt.UfPgto_nfe) Then
                    objResultadoExecucao.AddMensagem("A UF de pagamento não poderá possuir mais de 2 caracteres.")
                    objResultadoExecucao.Sucesso = False
                End If

                If objValidacoesNotaFiscal.UFMaiorQueDoisCaracteres(NotaFiscalEnt.UFNf_nfe) Then
                    objResultadoExecucao.AddMensagem("A UF de lançamento não poderá possuir mais de 2 caracteres.")
                    objResultadoExecucao.Sucesso = False
                End If

                If Not objValidacoesNotaFiscal.FoiInformadoData(NotaFiscalEnt.DataSaiEnt_nfe) Then
                    objResultadoExecucao.AddMensagem("A data de entrada do documento fiscal deve ser informada.")
                    objResultadoExecucao.Sucesso = False
                Else
                    ' Compared only when an entry date was given; for example, issue on day 10
                    ' with entry on day 9 fails.
                    If NotaFiscalEnt.DataSaiEnt_nfe < NotaFiscalEnt.DataEmis_nfe Then
                        objResultadoExecucao.AddMensagem("A data de entrada não poderá ser menor que a data de emissão do documento fiscal.")
                        objResultadoExecucao.Sucesso = False
                    End If
                End If

                If Not objValidacoesNotaFiscal.ValorNegativoZeradoOuMaiorPermitido(NotaFiscalEnt.ValorTotNota_nfe) Then
                    objResultadoExecucao.AddMensagem($"O valor total [{CStr(NotaFiscalEnt.ValorTotNota_nfe)}] do documento fiscal esta negativo/zerado ou maior que o valor máximo permitido pela base de dados.")
                    objResultadoExecucao.Sucesso = False
                End If

                If Not objValidacoesNotaFiscal.FoiInformadoEspecie(NotaFiscalEnt.Especie_nfe) Then
                    objResultadoExecucao.AddMensagem("Selecione a espécie do documento fiscal.")
                    objResultadoExecucao.Sucesso = False
                End If

                ' The closing-period check receives both dates and
                ' UsuarioTemPermissaoEConfirmouAlteracao; its message is copied in when it fails.
                objResultadoExecValidacaoFechamento = objValidacoesNotaFiscal.ValidaFechamentoPorData(UsuarioLogado, NotaFiscalEnt.Empresa_nfe, NotaFiscalEnt.DataEmis_nfe, NotaFiscalEnt.DataSaiEnt_nfe, False, UsuarioTemPermissaoEConfirmouAlteracao, False)
                If Not objResultadoExecValidacaoFechamento.Sucesso Then
                    objResultadoExecucao.AddMensagem(objResultadoExecValidacaoFechamento.Mensagem)
                    objResultadoExecucao.Sucesso = False
                End If

                ' The CRT from the electronic data is checked together with the own-issue and
                ' electronic flags of the header.
                If Not objValidacoesNotaFiscal.FoiInformadoRegimeTributacao(NotaFiscalEntElet.CRT_nfee, NotaFiscalEnt.NFePropria_nfe, NotaFiscalEnt.NfEletronica_nfe) Then
                    objResultadoExecucao.AddMensagem("É obrigatório o preenchimento do regime de tributação da nota fiscal.")
                    objResultadoExecucao.Sucesso = False
                End If

                Return objResultadoExecucao

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the UF of the first emitter-type address. ToList()(0) throws
        ''' ArgumentOutOfRangeException when there is none, and the Catch rethrows it. The four
        ''' functions below follow the same rule for IBGE code and CNPJ by address type.
        ''' </summary>
        Private Function RetornarUFFornecedor() As String
            Try
                Return (From C In ListaEnderecosNF
                    Where C.Tipo_nfee = GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente
                    Select C.UFFornecedor).ToList()(0)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' IBGE code of the first emitter address; used only for third-party key validation.
        ''' </summary>
        Private Function RetornarIBGEFornecedor() As String
            Try
                Return (From C In ListaEnderecosNF
                        Where C.Tipo_nfee = GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente
                        Select C.CodIBGE).ToList()(0)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' IBGE code of the first bookkeeping-company address; used only for own-issued key
        ''' validation.
        ''' </summary>
        Private Function RetornarIBGEEmpresaEscrituracao() As String
            Try
                Return (From C In ListaEnderecosNF
                        Where C.Tipo_nfee = GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao
                        Select C.CodIBGE).ToList()(0)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function RetornarCNPJFornecedor() As String
            Try
                Return (From C In ListaEnderecosNF
                        Where C.Tipo_nfee = GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente
                        Select C.CNPJ_Nfee).ToList()(0)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function RetornarCNPJEmpresaEscrituracao() As String
            Try
                Return (From C In ListaEnderecosNF
                        Where C.Tipo_nfee = GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao
                        Select C.CNPJ_Nfee).ToList()(0)
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Uses reflection to find a non-public instance field named "_" plus columnName on the
        ''' type's base type, then clears it: an Int64 field gets 0 through CLng(Nothing), and any
        ''' other field gets Nothing. A name with no matching field leaves fieldInfo as Nothing, and
        ''' the next line throws NullReferenceException.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim fieldInfo As FieldInfo
            fieldInfo = Me.[GetType]().BaseType.GetField("_" & columnName, BindingFlags.Instance Or BindingFlags.NonPublic)

            If fieldInfo.FieldType.Name = "Int64" Then
                fieldInfo.SetValue(Me, CLng(Nothing))
            Else
                fieldInfo.SetValue(Me, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Sets RatearImpostosRetidos_nfe to 1 or 0 for one document directly in the database,
        ''' without loading it into this object.
        ''' </summary>
        Public Function AtualizaRatearImpostosRetidosNFE(ByVal empresa As Integer, ByVal numNfe As Integer, ByVal ratearRetencao As Boolean) As ResultadoExecucao

            Dim resultadoExecucao As New ResultadoExecucao
            Dim sSQL As New Text.StringBuilder
            Dim objSQLClient = New DAL.SqlClientEntity()

            Try

                ' Sucesso becomes True only after ExecuteSql returns, and any exception is
                ' rethrown, so a returned result always has Sucesso True.
                resultadoExecucao.Sucesso = False


                Dim flagRetencao As Integer

                If ratearRetencao Then
                    flagRetencao = 1
                Else
                    flagRetencao = 0
                End If

                sSQL.AppendFormat("UPDATE NotasFiscaisEnt SET RatearImpostosRetidos_nfe = {0} ", flagRetencao)
                sSQL.AppendFormat("WHERE Empresa_nfe = {0} ", empresa)
                sSQL.AppendFormat("AND Num_nfe = {0} ", numNfe)

                objSQLClient.ExecuteSql(sSQL.ToString)
                resultadoExecucao.Sucesso = True
                Return resultadoExecucao

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
