' Copies lists of records read from XML into their repository tables, field by field. Each Gravar
' method builds one repository object and, for every list item, fills a fresh Info object and
' nulls chosen date columns. It then calls Delete with that table's key fields and then Insert, so
' a record arriving again goes to the same key rather than sitting beside the old one.
' ExcluirBoletos only deletes, from RecebAuto and from Boleto, and inserts nothing. The methods
' share no state. The first exception in any loop is rethrown at once, after the records before it
' have already passed through Delete and Insert.
Imports Talledex.UAU.Repositorio

Partial Public Class GerBoletoOffLine

#Region "Reimpressao Boleto OnLine"

    ''' <summary>
    ''' Writes each bank message record from the XML. One MensBoleto repository instance serves
    ''' every record, while a new MensBoletoInfo is built per record, so no value from one message
    ''' is carried into the next insert. An empty list makes no calls. A failure in the delete or
    ''' insert ends the loop and reaches the caller, after the earlier messages have been processed.
    ''' </summary>
    Private Sub GravarMensBoleto(listMensBoleto As List(Of ClassesXML.ReimpressaoBoletoOffline.MensBoletoXML))
        Dim mensBoleto = New MensBoleto
        Dim mensBoletoInfo = New MensBoletoInfo
        Try
            For Each mensBoletoXML In listMensBoleto
                mensBoletoInfo = New MensBoletoInfo
                mensBoletoInfo.Empresa_mbl = mensBoletoXML.Empresa
                mensBoletoInfo.Banco_mbl = mensBoletoXML.Banco
                mensBoletoInfo.Mensagem_mbl = mensBoletoXML.Mensagem
                mensBoletoInfo.ComPerson_mbl = mensBoletoXML.ComPersonalizacao
                mensBoletoInfo.NumMens_mbl = mensBoletoXML.NumeroMensagem
                mensBoletoInfo.Padrao_mbl = mensBoletoXML.Padrao
                mensBoletoInfo.Tipo_mbl = mensBoletoXML.Tipo
                ' The delete gets only company and bank, not NumMens. It runs once for each
                ' message before that message's insert, not once for each company and bank pair.
                DeletarMensagemBancoOffLine(mensBoletoInfo.Empresa_mbl, mensBoletoInfo.Banco_mbl)
                mensBoleto.Insert(mensBoletoInfo)
            Next

        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace. The
            ' block adds no handling of its own, and every method below ends the same way.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies each works record onto ObrasInfo one property at a time, then replaces the stored
    ''' row. XML names differ from column names in places, such as Descricao to Descr_obr or
    ''' PorcTaxaAdm to PorcTxAdm_Obr. So each column needs its own assignment here, and a property
    ''' with no line is simply not copied.
    ''' </summary>
    Private Sub GravarObras(listObras As List(Of ClassesXML.ReimpressaoBoletoOffline.ObrasXML))
        Dim obras = New Obras
        Dim obrasInfo = New ObrasInfo
        Try
            For Each obraXML In listObras
                ' A new ObrasInfo for each record means every insert starts from a fresh object,
                ' not from the state left by the previous works record.
                obrasInfo = New ObrasInfo
                obrasInfo.Cod_obr = obraXML.Codigo
                obrasInfo.Fisc_obr = obraXML.Fisc
                obrasInfo.Descr_obr = obraXML.Descricao
                obrasInfo.Ender_obr = obraXML.Endereco
                obrasInfo.Setor_obr = obraXML.Setor
                obrasInfo.Cid_obr = obraXML.Cidade
                obrasInfo.Uf_obr = obraXML.Uf
                obrasInfo.Cep_obr = obraXML.Cep
                obrasInfo.Dtini_obr = obraXML.DataInicio
                obrasInfo.Dtfim_obr = obraXML.DataFim
                obrasInfo.Status_obr = obraXML.Status
                obrasInfo.Fone_obr = obraXML.Fone
                obrasInfo.Fax_obr = obraXML.Fax
                obrasInfo.CodGrupo_obr = obraXML.CodigoGrupo
                obrasInfo.TipoObra_obr = obraXML.TipoObra
                obrasInfo.FiscRec_obr = obraXML.FiscRec
                obrasInfo.EnderEntr_obr = obraXML.EnderecoEntr
                obrasInfo.SetorEntr_obr = obraXML.SetorEntr
                obrasInfo.CidEntr_obr = obraXML.CidadeEntr
                obrasInfo.UfEntr_obr = obraXML.UfEntr
                obrasInfo.CepEntr_obr = obraXML.CepEntr
                obrasInfo.TipoOC_obr = obraXML.TipoOC
                obrasInfo.EmpPaga_obr = obraXML.EmpPaga
                obrasInfo.EmpFatura_obr = obraXML.EmpFatura
                obrasInfo.CodObrNet_obr = obraXML.CodigoObrNet
                obrasInfo.CodCentroCustoNet_obr = obraXML.CodigoCentroCustoNet
                obrasInfo.CodEnderEntregaNet_obr = obraXML.CodigoEnderecoEntregaNet
                obrasInfo.CodRegiaoNet_obr = obraXML.CodigoRegiaoNet
                obrasInfo.DataCad_obr = obraXML.DataCad
                obrasInfo.UsrCad_obr = obraXML.UsrCad
                obrasInfo.DataAlt_obr = obraXML.DataAlt
                obrasInfo.UsrAlt_obr = obraXML.UsrAlt
                obrasInfo.Anexos_obr = obraXML.Anexos

                obrasInfo.CarenciaAtraso_obr = obraXML.CarenciaAtraso
                obrasInfo.Multa_obr = obraXML.Multa
                obrasInfo.Juros_obr = obraXML.Juros
                obrasInfo.JurosContrato_obr = obraXML.JurosContrato
                obrasInfo.CorrecaoAtr_obr = obraXML.CorrecaoAtraso
                obrasInfo.TipoUtilFis_Obr = obraXML.TipoUtilFis
                obrasInfo.TipoUtilFin_Obr = obraXML.TipoUtilFin
                obrasInfo.FoneEntr_obr = obraXML.FoneEntr
                obrasInfo.FaxEntr_obr = obraXML.FaxEntr
                obrasInfo.MesReplanejar_obr = obraXML.MesReplanejar
                obrasInfo.ContaPlc_obr = obraXML.ContaPlc
                obrasInfo.ContaBanco_obr = obraXML.ContaBanco
                obrasInfo.NumeroBanco_obr = obraXML.NumeroBanco
                obrasInfo.Carteira_obr = obraXML.Carteira
                obrasInfo.LotacaoFolha_obr = obraXML.LotacaoFolha
                obrasInfo.CEI_obr = obraXML.CEI
                obrasInfo.NumCid_obr = obraXML.NumeroCid
                obrasInfo.NumCidEntr_obr = obraXML.NumeroCidEntr
                obrasInfo.PorcTolEntrega_obr = obraXML.PorcTolEntrega
                obrasInfo.ContaBancoPg_obr = obraXML.ContaBancoPg
                obrasInfo.NumeroBancoPg_obr = obraXML.NumeroBancoPg
                obrasInfo.Empresa_obr = obraXML.Empresa
                obrasInfo.NumeroBancoAdm_obr = obraXML.NumeroBancoAdm
                obrasInfo.ContaBancoAdm_obr = obraXML.ContaBancoAdm
                obrasInfo.CarteiraAdm_obr = obraXML.CarteiraAdm
                obrasInfo.ValidaFeriado_Obr = obraXML.ValidaFeriado
                obrasInfo.NumSet_obr = obraXML.NumSet
                obrasInfo.NumContEmpree_obr = obraXML.NumContEmpree
                obrasInfo.NumEmpree_obr = obraXML.NumEmpree
                obrasInfo.ReajusteAnual_obr = obraXML.ReajusteAnual
                obrasInfo.DataLancamento_obr = obraXML.DataLancamento
                obrasInfo.NumCreci_obr = obraXML.NumeroCreci
                obrasInfo.TipoCreci_obr = obraXML.TipoCreci
                obrasInfo.FimAnuncio_obr = obraXML.FimAnuncio
                obrasInfo.DiaUtil_Obr = obraXML.DiaUtil
                obrasInfo.EmpresaIntermediadora_Obr = obraXML.EmpresaIntermediadora
                obrasInfo.EmpSet_obr = obraXML.EmpSet
                obrasInfo.CustoDesembolso_Obr = obraXML.CustoDesembolso
                obrasInfo.DDDFone_Obr = obraXML.DDDFone
                obrasInfo.DDDFoneEntr_Obr = obraXML.DDDFoneEntr
                obrasInfo.DDDFax_Obr = obraXML.DDDFax
                obrasInfo.DDDFaxEnt_Obr = obraXML.DDDFaxEnt
                obrasInfo.BoletoDetalhado_obr = obraXML.BoletoDetalhado
                obrasInfo.PorcTxAdm_Obr = obraXML.PorcTaxaAdm
                obrasInfo.FecharMesAutomatico_obr = obraXML.FecharMesAutomatico
                obrasInfo.TipoCaucaoTxAdm_Obr = obraXML.TipoCaucaoTaxaAdm
                obrasInfo.CaucaoTxAdm_Obr = obraXML.CaucaoTaxaAdm
                obrasInfo.ImpostosTxAdm_Obr = obraXML.ImpostosTaxaAdm
                obrasInfo.NumPcbObra_obr = obraXML.NumeroPcbObra
                obrasInfo.NumPcbAdm_obr = obraXML.NumeroPcbAdm
                obrasInfo.NumPcbAvulso_obr = obraXML.NumeroPcbAvulso
                obrasInfo.AtInat_obr = obraXML.AtInat
                obrasInfo.TipoTxAdm_Obr = obraXML.TipoTaxaAdm
                obrasInfo.ApropriarCustoDtPgto_Obr = obraXML.ApropriarCustoDataPagamento
                obrasInfo.ProcessoPago_Obr = obraXML.ProcessoPago
                obrasInfo.NumeroBancoBI_obr = obraXML.NumeroBancoBI
                obrasInfo.ContaBi_obr = obraXML.ContaBI
                obrasInfo.PorcTotPrecoUnit_Obr = obraXML.PorcTotalPrecoUnit
                obrasInfo.ApontSiAplic_obr = obraXML.ApontSiAplic
                obrasInfo.ControlaEstornoPL_obr = obraXML.ControlaEstornoPL
                obrasInfo.FiscFolha_obr = obraXML.FiscFolha
                obrasInfo.ParcCustaAdm_obr = obraXML.ParcCustaAdm
                obrasInfo.ConvenioBancoPg_obr = obraXML.ConvenioBancoPg
                ' Four date columns become database nulls when the XML value equals Date.MinValue
                ' (the default of an unset Date) or compares equal to the literal "#12:00:00 AM#".
                ' These checks come after all assignments, so the null marking is applied last. A
                ' DataAlt of Date.MinValue is nulled, while a DataCad holding a real date is kept.
                ' DataInicio and DataFim are copied without this check.
                If obraXML.DataCad.Equals(Date.MinValue) OrElse obraXML.DataCad = "#12:00:00 AM#" Then obrasInfo.SetColumnNull("DataCad_obr")
                If obraXML.DataAlt.Equals(Date.MinValue) OrElse obraXML.DataAlt = "#12:00:00 AM#" Then obrasInfo.SetColumnNull("DataAlt_obr")
                If obraXML.MesReplanejar.Equals(Date.MinValue) OrElse obraXML.MesReplanejar = "#12:00:00 AM#" Then obrasInfo.SetColumnNull("MesReplanejar_obr")
                If obraXML.DataLancamento.Equals(Date.MinValue) OrElse obraXML.DataLancamento = "#12:00:00 AM#" Then obrasInfo.SetColumnNull("DataLancamento_obr")

                ' Delete is called with code and company together, so the same works code under
                ' two companies lands on two different keys, and the old row for that pair is
                ' targeted before the new one is inserted.
                obras.Delete(obrasInfo.Cod_obr, obrasInfo.Empresa_obr)
                obras.Insert(obrasInfo)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces person rows keyed by person code alone. The address properties of the same XML
    ''' objects are not written here; GravarEnderecoPessoas reads the same list for them.
    ''' </summary>
    Private Sub GravarPessoas(listPessoas As List(Of ClassesXML.ReimpressaoBoletoOffline.PessoasXML))
        Dim pessoas = New Pessoas
        Dim pessoasInfo = New PessoasInfo
        Try
            For Each pessoaXML In listPessoas
                pessoasInfo = New PessoasInfo
                pessoasInfo.Cod_pes = pessoaXML.Codigo
                pessoasInfo.Nome_pes = pessoaXML.Nome
                pessoasInfo.Tipo_pes = pessoaXML.Tipo
                pessoasInfo.Cpf_pes = pessoaXML.Cpf
                pessoasInfo.Dtcad_pes = pessoaXML.DataCad
                ' Only the birth date is cut down to its date part; DataCad and DataAlteracao keep
                ' any time of day they carry.
                pessoasInfo.Dtnasc_pes = pessoaXML.DataNascimento.Date
                pessoasInfo.IntExt_pes = pessoaXML.IntExt
                pessoasInfo.UsrCad_pes = pessoaXML.UsrCad
                pessoasInfo.UsrAlt_pes = pessoaXML.UsrAlt
                pessoasInfo.Status_pes = pessoaXML.Status
                pessoasInfo.Tratamento_pes = pessoaXML.Tratamento
                pessoasInfo.Email_pes = pessoaXML.Email
                pessoasInfo.EndWWW_pes = pessoaXML.EndWWW
                pessoasInfo.Matricula_Pes = pessoaXML.Matricula
                pessoasInfo.AtInat_pes = pessoaXML.AtInat
                pessoasInfo.DataAlt_pes = pessoaXML.DataAlteracao
                pessoasInfo.NomeFant_Pes = pessoaXML.NomeFantasia
                pessoasInfo.Anexos_pes = pessoaXML.Anexos
                pessoasInfo.InscrMunic_pes = pessoaXML.InscricaoMunicipal
                pessoasInfo.Inscrest_pes = pessoaXML.InscricaoEstadual
                pessoasInfo.Login_pes = pessoaXML.Login
                pessoasInfo.Senha_pes = pessoaXML.Senha
                pessoasInfo.CNAE_pes = pessoaXML.CNAE
                pessoasInfo.DataCadPortal_pes = pessoaXML.DataCadPortal
                pessoasInfo.CadastradoPrefeituraGyn_pes = pessoaXML.CadastradoPrefeituraGyn
                If pessoaXML.DataCad.Equals(Date.MinValue) OrElse pessoaXML.DataCad = "#12:00:00 AM#" Then pessoasInfo.SetColumnNull("Dtcad_pes")
                ' The check reads the XML value, not the cut-down copy. Date.MinValue has no time
                ' part, so cutting it changes nothing about whether it matches.
                If pessoaXML.DataNascimento.Equals(Date.MinValue) OrElse pessoaXML.DataNascimento = "#12:00:00 AM#" Then pessoasInfo.SetColumnNull("Dtnasc_pes")
                If pessoaXML.DataAlteracao.Equals(Date.MinValue) OrElse pessoaXML.DataAlteracao = "#12:00:00 AM#" Then pessoasInfo.SetColumnNull("DataAlt_pes")
                If pessoaXML.DataCadPortal.Equals(Date.MinValue) OrElse pessoaXML.DataCadPortal = "#12:00:00 AM#" Then pessoasInfo.SetColumnNull("DataCadPortal_pes")
                ' Delete takes only the person code, so that code alone picks the row being
                ' replaced.
                pessoas.Delete(pessoasInfo.Cod_pes)
                pessoas.Insert(pessoasInfo)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Stores one address per entry of the same PessoasXML list that GravarPessoas takes. It
    ''' replaces the row keyed by person code and address type. A person can keep addresses of other
    ''' types, but each list entry writes just the one type it carries.
    ''' </summary>
    Private Sub GravarEnderecoPessoas(listPessoas As List(Of ClassesXML.ReimpressaoBoletoOffline.PessoasXML))
        Dim pesEndereco = New PesEndereco
        Dim pesEnderecoInfo = New PesEnderecoInfo
        Try
            For Each pessoaXML In listPessoas
                pesEnderecoInfo = New PesEnderecoInfo
                pesEnderecoInfo.CodPes_pend = pessoaXML.Codigo
                pesEnderecoInfo.Tipo_pend = pessoaXML.TipoEndereco
                ' Endereco and Setor pass through MetodosGerais.TrocarCaracteresEspeciais before
                ' storage. Cidade, ReferenciaEndereco and the other text fields are stored as
                ' received.
                pesEnderecoInfo.Endereco_pend = MetodosGerais.TrocarCaracteresEspeciais(pessoaXML.Endereco)
                pesEnderecoInfo.CodEmp_pend = pessoaXML.ComplementoEndereco
                ' Setor from the XML fills the Bairro column.
                pesEnderecoInfo.Bairro_pend = MetodosGerais.TrocarCaracteresEspeciais(pessoaXML.Setor)
                pesEnderecoInfo.Cidade_pend = pessoaXML.Cidade
                pesEnderecoInfo.UF_pend = pessoaXML.Uf
                pesEnderecoInfo.CEP_pend = pessoaXML.Cep
                pesEnderecoInfo.ReferEnd_pend = pessoaXML.ReferenciaEndereco
                pesEnderecoInfo.Proprio_pend = pessoaXML.Proprio
                pesEnderecoInfo.NumCid_pend = pessoaXML.NumeroCid
                pesEnderecoInfo.NumEnd_pend = pessoaXML.NumeroEnd
                pesEnderecoInfo.NumBrr_pend = pessoaXML.NumeroBrr
                pesEnderecoInfo.NumLogr_pend = pessoaXML.NumeroLogr

                pesEndereco.Delete(pesEnderecoInfo.CodPes_pend, pesEnderecoInfo.Tipo_pend)
                pesEndereco.Insert(pesEnderecoInfo)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each automatic receipt record. DataEmissao and DataGeracao get the same
    ''' Date.MinValue null handling as the other methods.
    ''' </summary>
    Private Sub GravarRecebAuto(listRecebAuto As List(Of ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML))
        Dim recebAuto = New RecebAuto
        Dim recebAutoInfo = New RecebAutoInfo
        Try
            For Each recebAutoXML In listRecebAuto
                recebAutoInfo = New RecebAutoInfo
                recebAutoInfo.SeuNum_Rea = recebAutoXML.SeuNumero
                recebAutoInfo.Banco_Rea = recebAutoXML.Banco
                recebAutoInfo.NumParcPrc_Rea = recebAutoXML.NumeroParcPrc
                recebAutoInfo.TipoPrc_Rea = recebAutoXML.TipoPrc
                recebAutoInfo.NumParcGerPrc_Rea = recebAutoXML.NumeroParcGeralPrc
                recebAutoInfo.Empresa_rea = recebAutoXML.Empresa
                recebAutoInfo.ObraPrc_Rea = recebAutoXML.ObraPrc
                recebAutoInfo.NumVendPrc_Rea = recebAutoXML.NumeroVendaPrc
                recebAutoInfo.Agrupado_Rea = recebAutoXML.Agrupado
                recebAutoInfo.DataEmis_Rea = recebAutoXML.DataEmissao
                recebAutoInfo.ValorPar_Rea = recebAutoXML.ValorParcela
                recebAutoInfo.Status_Rea = recebAutoXML.Status
                recebAutoInfo.ComRes_Rea = recebAutoXML.ComRes
                recebAutoInfo.ValRes_Rea = recebAutoXML.ValorRes
                recebAutoInfo.DataGera_REa = recebAutoXML.DataGeracao
                recebAutoInfo.NumArq_Rea = recebAutoXML.NumeroArquivo
                recebAutoInfo.Antecipado_Rea = recebAutoXML.Antecipado
                recebAutoInfo.StatusCarteira_Rea = recebAutoXML.StatusCarteira
                recebAutoInfo.ValDesc_Rea = recebAutoXML.ValorDesconto
                recebAutoInfo.ValRecebido_Rea = recebAutoXML.ValorRecebido
                recebAutoInfo.ValDescontoCondicional_Rea = recebAutoXML.ValorDescontoCondicional
                If recebAutoXML.DataEmissao.Equals(Date.MinValue) OrElse recebAutoXML.DataEmissao = "#12:00:00 AM#" Then recebAutoInfo.SetColumnNull("DataEmis_Rea")
                If recebAutoXML.DataGeracao.Equals(Date.MinValue) OrElse recebAutoXML.DataGeracao = "#12:00:00 AM#" Then recebAutoInfo.SetColumnNull("DataGera_REa")
                ' The delete key has eight fields: bank, company, general and per-type installment
                ' numbers, sale, works, SeuNum and installment type. ExcluirBoletos passes the
                ' same eight in the same order. Status, amounts and dates are not in the key, so a
                ' changed amount for the same installment targets the same row.
                recebAuto.Delete(recebAutoInfo.Banco_Rea, recebAutoInfo.Empresa_rea, recebAutoInfo.NumParcGerPrc_Rea, recebAutoInfo.NumParcPrc_Rea, recebAutoInfo.NumVendPrc_Rea, recebAutoInfo.ObraPrc_Rea, recebAutoInfo.SeuNum_Rea, recebAutoInfo.TipoPrc_Rea)
                recebAuto.Insert(recebAutoInfo)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes each boleto listed for exclusion with two deletes and no insert. First the RecebAuto
    ''' row goes by its eight-field key, then the Boleto row by bank and SeuNumero. An empty list
    ''' deletes nothing.
    ''' </summary>
    Private Sub ExcluirBoletos(listBoletosParaExcluir As List(Of ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML))
        Dim recebAutoXML = New ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML
        Dim recebAuto = New RecebAuto
        Dim boleto = New Boleto

        Try
            For Each boletoXML In listBoletosParaExcluir
                ' The key fields are copied into a new BoletoParaExcluirXML. Both deletes read
                ' from this copy, which holds the same values as boletoXML.
                recebAutoXML = New ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML
                recebAutoXML.SeuNumero = boletoXML.SeuNumero
                recebAutoXML.Banco = boletoXML.Banco
                recebAutoXML.NumeroParcPrc = boletoXML.NumeroParcPrc
                recebAutoXML.TipoPrc = boletoXML.TipoPrc
                recebAutoXML.NumeroParcGeralPrc = boletoXML.NumeroParcGeralPrc
                recebAutoXML.Empresa = boletoXML.Empresa
                recebAutoXML.ObraPrc = boletoXML.ObraPrc
                recebAutoXML.NumeroVendaPrc = boletoXML.NumeroVendaPrc
                recebAuto.Delete(recebAutoXML.Banco, recebAutoXML.Empresa, recebAutoXML.NumeroParcGeralPrc, recebAutoXML.NumeroParcPrc, recebAutoXML.NumeroVendaPrc, recebAutoXML.ObraPrc, recebAutoXML.SeuNumero, recebAutoXML.TipoPrc)

                ' Boleto is deleted by bank and SeuNumero only, so company, works and installment
                ' play no part in this delete.
                boleto.Delete(recebAutoXML.Banco, recebAutoXML.SeuNumero)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each boleto fee record. The delete key is company, fee number, sale number and
    ''' works of the sale. Bank, installments and SeuNum are stored but not in the key, so two
    ''' entries differing only in those fields send their deletes to the same key.
    ''' </summary>
    Private Sub GravarTaxaBoleto(listTaxaBoleto As List(Of ClassesXML.ReimpressaoBoletoOffline.TaxaBoletoXML))
        Dim taxaBoleto = New TaxaBoleto
        Dim taxaBoletoInfo = New TaxaBoletoInfo
        Try
            For Each taxaBoletoXML In listTaxaBoleto
                taxaBoletoInfo = New TaxaBoletoInfo
                taxaBoletoInfo.NumTaxa_Txb = taxaBoletoXML.NumeroTaxa
                taxaBoletoInfo.Empresa_Txb = taxaBoletoXML.Empresa
                taxaBoletoInfo.ObraVen_Txb = taxaBoletoXML.ObraVen
                taxaBoletoInfo.NumVen_Txb = taxaBoletoXML.NumeroVenda
                taxaBoletoInfo.Banco_Txb = taxaBoletoXML.Banco
                taxaBoletoInfo.TipoPrc_Txb = taxaBoletoXML.TipoPrc
                taxaBoletoInfo.ValTaxa_Txb = taxaBoletoXML.ValorTaxa
                taxaBoletoInfo.UsrCad_Txb = taxaBoletoXML.UsrCad
                taxaBoletoInfo.NumParcGerPrc_Txb = taxaBoletoXML.NumeroParcGeralPrc
                taxaBoletoInfo.NumParcPrc_Txb = taxaBoletoXML.NumeroParcPrc
                taxaBoletoInfo.SeuNum_Txb = taxaBoletoXML.SeuNumero
                taxaBoletoInfo.DataCad_Txb = taxaBoletoXML.DataCad
                taxaBoletoInfo.Anexos_Txb = taxaBoletoXML.Anexos

                ' Only DataCad gets the null check in this method; the other fields are copied as
                ' they come.
                If taxaBoletoXML.DataCad.Equals(Date.MinValue) OrElse taxaBoletoXML.DataCad = "#12:00:00 AM#" Then taxaBoletoInfo.SetColumnNull("DataCad_Txb")

                taxaBoleto.Delete(taxaBoletoInfo.Empresa_Txb, taxaBoletoInfo.NumTaxa_Txb, taxaBoletoInfo.NumVen_Txb, taxaBoletoInfo.ObraVen_Txb)
                taxaBoleto.Insert(taxaBoletoInfo)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces unit records keyed by company, personalization number and product. Obra and Codigo
    ''' are stored but not in the delete key. C1 to C45 are copied one to one. DataCad is copied as
    ''' received, with no Date.MinValue check in this method.
    ''' </summary>
    Private Sub GravarUnidadePer(listUnidadePer As List(Of ClassesXML.ReimpressaoBoletoOffline.UnidadePerXML))
        Dim unidadePer = New UnidadePer
        Dim unidadePerInfo = New UnidadePerInfo
        Try
            For Each unidadeXML In listUnidadePer
                unidadePerInfo = New UnidadePerInfo
                unidadePerInfo.Empresa_unid = unidadeXML.Empresa
                unidadePerInfo.Prod_unid = unidadeXML.Produto
                unidadePerInfo.NumPer_unid = unidadeXML.NumeroPersonalizacao
                unidadePerInfo.Obra_unid = unidadeXML.Obra
                unidadePerInfo.Qtde_unid = unidadeXML.Quantidade
                unidadePerInfo.Vendido_unid = unidadeXML.Vendido
                unidadePerInfo.Codigo_Unid = unidadeXML.Codigo
                unidadePerInfo.PorcentPr_Unid = unidadeXML.PorcentPr
                unidadePerInfo.C1_unid = unidadeXML.C1
                unidadePerInfo.C2_unid = unidadeXML.C2
                unidadePerInfo.C3_unid = unidadeXML.C3
                unidadePerInfo.C4_unid = unidadeXML.C4
                unidadePerInfo.C5_unid = unidadeXML.C5
                unidadePerInfo.C6_unid = unidadeXML.C6
                unidadePerInfo.C7_unid = unidadeXML.C7
                unidadePerInfo.C8_unid = unidadeXML.C8
                unidadePerInfo.C9_unid = unidadeXML.C9
                unidadePerInfo.C10_unid = unidadeXML.C10
                unidadePerInfo.C11_unid = unidadeXML.C11
                unidadePerInfo.C12_unid = unidadeXML.C12
                unidadePerInfo.C13_unid = unidadeXML.C13
                unidadePerInfo.C14_unid = unidadeXML.C14
                unidadePerInfo.C15_unid = unidadeXML.C15
                unidadePerInfo.C16_unid = unidadeXML.C16
                unidadePerInfo.C17_unid = unidadeXML.C17
                unidadePerInfo.C18_unid = unidadeXML.C18
                unidadePerInfo.C19_unid = unidadeXML.C19
                unidadePerInfo.C20_unid = unidadeXML.C20
                unidadePerInfo.C21_unid = unidadeXML.C21
                unidadePerInfo.C22_unid = unidadeXML.C22
                unidadePerInfo.C23_unid = unidadeXML.C23
                unidadePerInfo.C24_unid = unidadeXML.C24
                unidadePerInfo.C25_unid = unidadeXML.C25
                unidadePerInfo.C26_unid = unidadeXML.C26
                unidadePerInfo.C27_unid = unidadeXML.C27
                unidadePerInfo.C28_unid = unidadeXML.C28
                unidadePerInfo.C29_unid = unidadeXML.C29
                unidadePerInfo.C30_unid = unidadeXML.C30
                unidadePerInfo.C31_unid = unidadeXML.C31
                unidadePerInfo.C32_unid = unidadeXML.C32
                unidadePerInfo.C33_unid = unidadeXML.C33
                unidadePerInfo.C34_unid = unidadeXML.C34
                unidadePerInfo.C35_unid = unidadeXML.C35
                unidadePerInfo.C36_unid = unidadeXML.C36
                unidadePerInfo.C37_unid = unidadeXML.C37
                unidadePerInfo.C38_unid = unidadeXML.C38
                unidadePerInfo.C39_unid = unidadeXML.C39
                unidadePerInfo.C40_unid = unidadeXML.C40
                unidadePerInfo.C41_unid = unidadeXML.C41
                unidadePerInfo.C42_unid = unidadeXML.C42
                unidadePerInfo.C43_unid = unidadeXML.C43
                unidadePerInfo.C44_unid = unidadeXML.C44
                unidadePerInfo.C45_unid = unidadeXML.C45
                unidadePerInfo.Anexos_unid = unidadeXML.Anexos
                unidadePerInfo.Identificador_unid = unidadeXML.Identificador
                unidadePerInfo.UsrCad_unid = unidadeXML.UsrCad
                unidadePerInfo.DataCad_unid = unidadeXML.DataCad
                unidadePerInfo.ValPreco_unid = unidadeXML.ValPreco
                unidadePerInfo.FracaoIdeal_unid = unidadeXML.FracaoIdeal
                unidadePerInfo.NumObe_unid = unidadeXML.NumeroObe
                unidadePerInfo.ObjEspelhoTop_unid = unidadeXML.ObjEspelhoTop
                unidadePerInfo.ObjEspelhoLeft_unid = unidadeXML.ObjEspelhoLeft
                unidadePerInfo.PorcentComissao_unid = unidadeXML.PorcentComissao
                unidadePerInfo.CodTipProd_unid = unidadeXML.CodigoTipoProduto

                ' Delete runs before insert on every pass. If the insert throws, that record's
                ' delete has already run when the exception leaves the method.
                unidadePer.Delete(unidadePerInfo.Empresa_unid, unidadePerInfo.NumPer_unid, unidadePerInfo.Prod_unid)
                unidadePer.Insert(unidadePerInfo)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
End Class
