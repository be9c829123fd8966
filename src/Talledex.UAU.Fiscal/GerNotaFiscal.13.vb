' Builds the query that returns one invoice with one row per item, for outgoing invoices, incoming
' invoices or both. It does this by setting result columns, joins and filters on a
' Repositorio.NotasFiscais query and a Repositorio.NotasFiscaisEnt query. A single-type call loads
' its own repository and returns that repository's DefaultView straight from inside its block. The
' combined call generates the SQL of both configured repositories, pastes them into one UNION ALL
' text inside a derived table, and runs it through ExecuteSql on the outgoing repository. Where it
' has no stored value, the incoming block puts a literal at the matching position.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Text
Imports UAU.Comp
Imports UAUADODB
Imports UAU.TeldeLin
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.ContratoSocial.Repositorios
Imports Talledex.UAU.ContratoSocial.Negocio
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.JoinBuilder
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DAO
Partial Public Class GerNotaFiscal
    Implements IDisposable

#Region "Consulta notas fiscais"

    ''' <summary>
    ''' Returns one invoice as a recordset with one row per item, and the header, address, total and
    ''' transport fields repeated on each row. TipoNota picks the source. Saida reads outgoing
    ''' invoices and Entrada reads incoming ones. EntradaESaida builds both queries and returns
    ''' their union. Empresa_nf and Num_nf identify the invoice in either table.
    ''' </summary>
    Public Function ConsultarNotaFiscalEstadualComItens(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal TipoNota As TipoNotaFiscais) As Recordset
        ' Building the repositories, every join, and the final SQL all run inside this block. The
        ' catch only rethrows, so a failure in MontaEnderecoNFSaida,
        ' BuscaTipoNotaFiscalSaidaExistente, Load or ExecuteSql reaches the caller as the original
        ' exception.
        Try
            ' Both repositories are created before the branches because the union at the end reads
            ' the generated SQL of both.
            Dim notasFiscais As New Repositorio.NotasFiscais
            ' For a Saida call this repository is created but never configured, because the
            ' outgoing block returns before the incoming block is reached.
            Dim notasFiscaisEntrada As New Repositorio.NotasFiscaisEnt

            ' EntradaESaida passes both this test and the incoming one. Saida passes only this
            ' test and leaves the method from inside it. Entrada skips straight to the incoming
            ' block.
            If TipoNota = TipoNotaFiscais.Saida OrElse TipoNota = TipoNotaFiscais.EntradaESaida Then

                ' Marks the source of each row: 1 for outgoing here, 0 for incoming in the other
                ' branch. NotaDeSaidaOuEntrada carries the same marker.
                notasFiscais.Query.AddResultExpression("1", "EntradaSaida")
                ' From here to ValCreditoSimplesNacional, the order of the Add calls fixes each
                ' column's position. The incoming block repeats the same sequence, pairing
                ' Empresa_nfe with Empresa_nf, Num_nfe with Num_nf, and so on down to the last
                ' Simples Nacional column.
                notasFiscais.Query.AddResultColumn("Empresa_nf")
                notasFiscais.Query.AddResultColumn("EmpresaEscr_nf")
                notasFiscais.Query.AddResultColumn("Num_nf")
                notasFiscais.Query.AddResultColumn("NfEletronica_nf")
                ' IndPag_nf, MeioPagamento_nf and DescrMeioPagamento_nf are read from the outgoing
                ' invoice. The incoming block puts the literals 0, 15 and an empty string at the
                ' same three positions, so these values alone do not tell the two sources apart;
                ' EntradaSaida does.
                notasFiscais.Query.AddResultColumn("IndPag_nf")
                notasFiscais.Query.AddResultColumn("MeioPagamento_nf")
                notasFiscais.Query.AddResultColumn("DescrMeioPagamento_nf")
                notasFiscais.Query.AddResultColumn("Serie_nf")
                notasFiscais.Query.AddResultColumn("Tipo_nf")
                notasFiscais.Query.AddResultColumn("NumNfAux_nf")
                ' The emission and exit/entry dates pair with DataEmis_nfe and DataSaiEnt_nfe in
                ' the incoming block, so both halves fill the same date columns.
                notasFiscais.Query.AddResultColumn("DataEmis_nf")
                notasFiscais.Query.AddResultColumn("DataSaiEnt_nf")
                ' The raw CNAE_nf is returned here and again, formatted, as CNAE_nf_Formatado
                ' further down. Incoming rows carry an empty string in both places.
                notasFiscais.Query.AddResultColumn("CNAE_nf")
                notasFiscais.Query.AddResultColumn("Obs_nf")
                notasFiscais.Query.AddResultColumn("IESubst_nf")
                ' CodFisc_nf and Estrangeiro_nf come from the outgoing invoice. Incoming rows get
                ' an empty string and 0 at these two positions.
                notasFiscais.Query.AddResultColumn("CodFisc_nf")
                notasFiscais.Query.AddResultColumn("Estrangeiro_nf")
                ' Formats a seven-character CNAE code as four characters, a hyphen, one character,
                ' a slash and two characters. For example, '1234567' becomes '1234-5/67'. With any
                ' other length the pieces overlap or leave gaps, and a NULL CNAE_nf makes the
                ' whole expression NULL.
                notasFiscais.Query.AddResultColumn("LEFT(NotasFiscais.CNAE_nf, 4) + '-' + SUBSTRING(NotasFiscais.CNAE_nf, 5, 1) + '/' + RIGHT(NotasFiscais.CNAE_nf, 2)", "CNAE_nf_Formatado")
                ' Incoming rows return an empty string at this position instead of a stored
                ' taxpayer type.
                notasFiscais.Query.AddResultColumn("TipoContribuinteICMS_nf")
                ' Cast to INT so the column comes back as a number. The incoming branch sends ''
                ' under this name.
                notasFiscais.Query.AddResultColumn("CAST(ConsumidorFinal_nf AS INT)", "ConsumidorFinal_nf")
                ' The electronic-invoice columns from ChaveNFe_nfe to FinalidadeNFe_nfe come from
                ' NotaFiscalElet, added below as a left join on company and invoice number. An
                ' outgoing invoice with no electronic-invoice row therefore still returns its
                ' items, with these columns NULL. ConsultarNotaFiscalDadosNFe differs here: its
                ' inner join drops such an invoice.
                notasFiscais.Query.AddResultColumn("ChaveNFe_nfe")
                notasFiscais.Query.AddResultColumn("CRT_nfe")
                notasFiscais.Query.AddResultColumn("NaturezaOperacaoNFe_nfe")
                notasFiscais.Query.AddResultColumn("Protocolo_nfe")
                notasFiscais.Query.AddResultColumn("Situacao_nfe")
                notasFiscais.Query.AddResultColumn("ProtocoloCancelamento_nfe")
                notasFiscais.Query.AddResultColumn("TipoNFCredito_nfe")
                notasFiscais.Query.AddResultColumn("TipoDebito_nfe")
                notasFiscais.Query.AddResultColumn("FinalidadeNFe_nfe")
                ' CodModelo_mnf is read through the ModeloNF left join on NumMnf_nf. An invoice
                ' whose model number matches no ModeloNF row returns NULL here.
                notasFiscais.Query.AddResultColumn("CodModelo_mnf")

                '########## Emitente #######################

                notasFiscais.Query.AddResultColumn("EnderecoEmitente.InscEstadual", "Emitente_InscrEst_NfEnd")
                ' Every Emitente column reads the EnderecoEmitente derived table.
                ' MontaEnderecoNFSaida builds its SQL for TipoEnderecoSaida.EmpresaEscrituracao
                ' with -1 in its four numeric arguments, and it is matched on Empresa_NfEnd and
                ' NumNf_NfEnd further down. These expressions name that SQL's columns directly, so
                ' a column renamed there breaks them.
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.InscMunicipal", "Emitente_InscrMunic_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.TipoPes", "Emitente_TipoPes_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.CNPJ", "Emitente_CNPJ_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.CodPessoa", "Emitente_CodPes_nf")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.Endereco", "Emitente_Endereco_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.NumEndereco", "Emitente_NumEnd_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.Complemento", "Emitente_Compl_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.Bairro", "Emitente_Bairro_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.Cidade", "Emitente_Cidade_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.CEP", "Emitente_CEP_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.UF", "Emitente_UF_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.NumCidade", "Emitente_NumCidade_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.CodIBGE", "Emitente_CodIBGE_NfEnd")
                ' The outgoing emitter's nation code is read from CodNacaoBancoCentral. The
                ' incoming block reads CodNacaoBACEN from the address SQL that
                ' MontaEnderecoNFEntrada builds. Both land in Emitente_CodNacao.
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.CodNacaoBancoCentral", "Emitente_CodNacao")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.DescrNacao", "Emitente_DescrNacao")
                notasFiscais.Query.AddResultColumn("EnderecoEmitente.Estrangeiro", "Emitente_Estrangeiro")

                ' The Emitente name, phone, e-mail and area code come from the Empresas company
                ' record, not from EnderecoEmitente. They therefore follow the Empresas join
                ' rather than the address stored for the invoice.
                notasFiscais.Query.AddResultColumn("Empresas.Desc_emp", "Emitente_Desc_emp")
                notasFiscais.Query.AddResultColumn("Empresas.Fone_emp", "Emitente_Fone_emp")
                notasFiscais.Query.AddResultColumn("Empresas.email_emp", "Emitente_email_emp")
                notasFiscais.Query.AddResultColumn("Empresas.DDDFone_Emp", "Emitente_DDDFone_Emp")
                ' OptSimples_emp is added without a table prefix and keeps its own name. The
                ' incoming block adds it the same way at the same position.
                notasFiscais.Query.AddResultColumn("OptSimples_emp")

                '########## Destinatario #######################

                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.InscEstadual", "Destinatario_InscrEst_NfEnd")
                ' The recipient address is a second MontaEnderecoNFSaida derived table, built for
                ' TipoEnderecoSaida.Destinatario and aliased EnderecoDestinatario. It is matched
                ' on the same two invoice columns as the emitter's. For incoming invoices these
                ' aliases are filled from the address built for TipoEnderecoEntrada.Emitente.
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.InscMunicipal", "Destinatario_InscrMunic_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.TipoPes", "Destinatario_TipoPes_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.CNPJ", "Destinatario_CNPJ_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.CodPessoa", "Destinatario_CodPes_nf")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.Endereco", "Destinatario_Endereco_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.NumEndereco", "Destinatario_NumEnd_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.Complemento", "Destinatario_Compl_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.Bairro", "Destinatario_Bairro_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.Cidade", "Destinatario_Cidade_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.CEP", "Destinatario_CEP_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.UF", "Destinatario_UF_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.NumCidade", "Destinatario_NumCidade_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.CodIBGE", "Destinatario_CodIBGE_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.DescrNacao", "Destinatario_DescrNacao")
                ' Two nation codes are returned: CodNacao under Destinatario_CodNacaoUAU and
                ' CodNacaoBancoCentral under Destinatario_CodNacao. The alias without the UAU
                ' suffix carries the Banco Central code, matching Emitente_CodNacao.
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.CodNacao", "Destinatario_CodNacaoUAU")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.CodNacaoBancoCentral", "Destinatario_CodNacao")
                notasFiscais.Query.AddResultColumn("EnderecoDestinatario.Estrangeiro", "Destinatario_Estrangeiro")

                ' Name and e-mail come from Pessoas, joined on the invoice's CodPes_nf, not from
                ' the CodPessoa column of the address derived table.
                notasFiscais.Query.AddResultColumn("Pessoas.Nome_pes", "Destinatario_Nome_pes")
                notasFiscais.Query.AddResultColumn("Pessoas.Email_pes", "Destinatario_Email_pes")

                ' The phone fields come from the PesTel derived table, built from
                ' SQL_PESTEL_UM_TELEFONE_POR_PESSOA and matched on Pes_tel against the Pessoas
                ' alias. They therefore belong to the invoice's person, not to the transporter.
                notasFiscais.Query.AddResultColumn("PesTel.Ddd_tel", "Destinatario_Ddd_tel")
                notasFiscais.Query.AddResultColumn("PesTel.Fone_tel", "Destinatario_Fone_tel")
                ' InsSuframa_pj is read through the PesJur join, where the invoice's CodPes_nf
                ' equals Cod_pj.
                notasFiscais.Query.AddResultColumn("InsSuframa_pj", "Destinatario_InsSuframa_pj")

                '########## Retirada #######################

                notasFiscais.Query.AddResultColumn("EnderecoRetirada.CNPJ", "Retirada_CNPJ_NfEnd")
                ' The pickup and delivery addresses are two more MontaEnderecoNFSaida derived
                ' tables, for EnderecoRetirada and EnderecoEntrega. The incoming block has no such
                ' joins and sends NULL at all twenty of these positions.
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.TipoPes", "Retirada_TipoPes_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.Endereco", "Retirada_Endereco_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.NumEndereco", "Retirada_NumEnd_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.Complemento", "Retirada_Compl_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.Bairro", "Retirada_Bairro_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.CodIBGE", "Retirada_CodIBGE_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.Cidade", "Retirada_Cidade_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.UF", "Retirada_UF_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoRetirada.Estrangeiro", "Retirada_Estrangeiro")

                '########## Entrega #######################

                notasFiscais.Query.AddResultColumn("EnderecoEntrega.CNPJ", "Entrega_CNPJ_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.TipoPes", "Entrega_TipoPes_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.Endereco", "Entrega_Endereco_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.NumEndereco", "Entrega_NumEnd_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.Complemento", "Entrega_Compl_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.Bairro", "Entrega_Bairro_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.CodIBGE", "Entrega_CodIBGE_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.Cidade", "Entrega_Cidade_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.UF", "Entrega_UF_NfEnd")
                notasFiscais.Query.AddResultColumn("EnderecoEntrega.Estrangeiro", "Entrega_Estrangeiro")
                ' CodIBGE_cid comes from the Cidades join on the invoice's city number and is
                ' reported as CodIBGE_PracaPag in both branches.
                notasFiscais.Query.AddResultColumn("CodIBGE_cid", "CodIBGE_PracaPag")

                '########## Itens da nota #######################

                notasFiscais.Query.AddResultColumn("Num_infp")
                ' Item columns come from ItensNotaFiscalProduto, matched on Empresa_infp and
                ' NumNf_infp, and this join is what turns one invoice into one row per item. For
                ' example, an invoice with three items returns three rows whose header, address,
                ' total and transport columns repeat the same values.
                notasFiscais.Query.AddResultColumn("NumProd_infp")
                notasFiscais.Query.AddResultColumn("CodigoEAN_infp")
                notasFiscais.Query.AddResultColumn("DescrProd_infp")
                notasFiscais.Query.AddResultColumn("NCM_infp")
                notasFiscais.Query.AddResultColumn("CEST_infp")
                notasFiscais.Query.AddResultColumn("ExTIPI_infp")
                notasFiscais.Query.AddResultColumn("CFOP_infp")
                ' Quantity, unit, unit price and item total pair with the _infep columns of the
                ' incoming item table at the same positions.
                notasFiscais.Query.AddResultColumn("Qtde_infp")
                notasFiscais.Query.AddResultColumn("Unid_infp")
                notasFiscais.Query.AddResultColumn("ValUnit_infp")
                notasFiscais.Query.AddResultColumn("ValTotProd_infp")
                notasFiscais.Query.AddResultColumn("ValFrete_infp")
                notasFiscais.Query.AddResultColumn("ValSeguro_infp")
                notasFiscais.Query.AddResultColumn("ValDesconto_infp")
                notasFiscais.Query.AddResultColumn("ValOutrasDespAcess_infp")
                notasFiscais.Query.AddResultColumn("ValDespAcess_infp")
                ' The stored situation code is returned whole here. A few columns later it is
                ' returned again, split into St_infpOrig and St_infpCst.
                notasFiscais.Query.AddResultColumn("St_infp")
                ' MotivoDesoneracaoICMS_infp has an incoming counterpart. ValCMSDesonerado_infp
                ' and CodigoTbfi_infp do not: incoming items send 0 and NULL for them.
                notasFiscais.Query.AddResultColumn("MotivoDesoneracaoICMS_infp")
                notasFiscais.Query.AddResultColumn("ValCMSDesonerado_infp")
                notasFiscais.Query.AddResultColumn("CodigoTbfi_infp")
                ' Splits the situation code: character 1 goes to St_infpOrig and characters 2 and
                ' 3 go to St_infpCst, so '123' gives '1' and '23'. The incoming branch splits
                ' St_infep the same way.
                notasFiscais.Query.AddResultColumn("SUBSTRING(St_infp, 1,1)", "St_infpOrig")
                notasFiscais.Query.AddResultColumn("SUBSTRING(St_infp, 2,2)", "St_infpCst")
                ' The ICMS and ICMS-ST modality, base, rate, reduction, margin and value columns
                ' are read per item. The incoming block mirrors them one for one from its _infep
                ' columns.
                notasFiscais.Query.AddResultColumn("ModalidadeBaseICMS_infp")
                notasFiscais.Query.AddResultColumn("ValTotBaseICMS_infp")
                notasFiscais.Query.AddResultColumn("PorcICMS_Infp")
                notasFiscais.Query.AddResultColumn("ValTotICMS_infp")
                notasFiscais.Query.AddResultColumn("PorcReduc_Infp")
                notasFiscais.Query.AddResultColumn("ModalidadeBaseICMSSub_infp")
                notasFiscais.Query.AddResultColumn("ValBaseICMSSub_infp")
                notasFiscais.Query.AddResultColumn("PorcICMSSub_infp")
                notasFiscais.Query.AddResultColumn("PorcReducICMSSub_infp")
                notasFiscais.Query.AddResultColumn("PorcMargemICMSSub_infp")
                notasFiscais.Query.AddResultColumn("ValICMSSub_infp")
                ' ValBaseICMSUFDest_infp starts the interstate destination block. For incoming
                ' items, all ten positions from this base to ValICMSDiferido_infp hold the literal
                ' 0.
                notasFiscais.Query.AddResultColumn("ValBaseICMSUFDest_infp")
                ' These four values are literals, not stored data. For every outgoing item,
                ' pFCPUFDest, vFCPUFDest and vICMSUFRemet are always 0 and pICMSInterPart is
                ' always 100. The incoming branch sends 0 for all four, pICMSInterPart included.
                notasFiscais.Query.AddResultColumn("0", "pFCPUFDest")
                notasFiscais.Query.AddResultColumn("PorcICMSUFDest_infp")
                notasFiscais.Query.AddResultColumn("PorcICMSInter_infp")
                notasFiscais.Query.AddResultColumn("100", "pICMSInterPart")
                notasFiscais.Query.AddResultColumn("0", "vFCPUFDest")
                notasFiscais.Query.AddResultColumn("ValICMSUFDest_infp")
                notasFiscais.Query.AddResultColumn("0", "vICMSUFRemet")
                notasFiscais.Query.AddResultColumn("PorcICMSDiferido_infp")
                notasFiscais.Query.AddResultColumn("ValICMSDiferido_infp")
                ' IPI situation, base, rate and value are read directly in both branches. Incoming
                ' items take them from StIPI_infep through ValTotIPI_infep.
                notasFiscais.Query.AddResultColumn("StIPI_infp")
                notasFiscais.Query.AddResultColumn("ValTotBaseIPI_infp")
                notasFiscais.Query.AddResultColumn("PorcIPI_Infp")
                notasFiscais.Query.AddResultColumn("ValTotIPI_infp")
                ' Outgoing items report the debit side of PIS and COFINS: base, rate and value for
                ' each tax, in that order. The incoming block fills these six positions with its
                ' credit columns.
                notasFiscais.Query.AddResultColumn("ValBasePisDebito_infp")
                notasFiscais.Query.AddResultColumn("PorcPisDebito_infp")
                notasFiscais.Query.AddResultColumn("ValPisDebito_infp")
                notasFiscais.Query.AddResultColumn("ValBaseCofinsDebito_infp")
                notasFiscais.Query.AddResultColumn("PorcCofinsDebito_infp")
                notasFiscais.Query.AddResultColumn("ValCofinsDebito_infp")
                ' The CBS and IBS columns, from STCBS_infp to ValIBSMunicipio_infp, are fifteen
                ' positions. Each one has a direct _infep counterpart in the incoming block.
                notasFiscais.Query.AddResultColumn("STCBS_infp")
                notasFiscais.Query.AddResultColumn("NumSTCBS_infp")
                notasFiscais.Query.AddResultColumn("ClassTribCBS_infp")
                notasFiscais.Query.AddResultColumn("PorcentReducaoCBS_infp")
                notasFiscais.Query.AddResultColumn("PorcentReducaoIBS_infp")
                notasFiscais.Query.AddResultColumn("PorcCBS_infp")
                notasFiscais.Query.AddResultColumn("PorcCBSEfetiva_infp")
                notasFiscais.Query.AddResultColumn("PorcIBSUF_infp")
                notasFiscais.Query.AddResultColumn("PorcIBSUFEfetiva_infp")
                notasFiscais.Query.AddResultColumn("PorcIBSMunicipio_infp")
                notasFiscais.Query.AddResultColumn("PorcIBSMunicipioEfetiva_infp")
                notasFiscais.Query.AddResultColumn("ValBaseCBSIBS_infp")
                notasFiscais.Query.AddResultColumn("ValCBS_infp")
                notasFiscais.Query.AddResultColumn("ValIBSUF_infp")
                notasFiscais.Query.AddResultColumn("ValIBSMunicipio_infp")
                'NOVAS RTC DESONERAÇÃO - 972706
                notasFiscais.Query.AddResultColumn("STCBSReg_infp")
                ' Together with STCBSReg_infp just above, these eight Reg columns exist only for
                ' outgoing items. The incoming block sends NULL for each of them.
                notasFiscais.Query.AddResultColumn("ClassTribCBSReg_infp")
                notasFiscais.Query.AddResultColumn("PorcCBSReg_infp")
                notasFiscais.Query.AddResultColumn("PorcIBSUFReg_infp")
                notasFiscais.Query.AddResultColumn("PorcIBSMunicipioReg_infp")
                notasFiscais.Query.AddResultColumn("ValCBSReg_infp")
                notasFiscais.Query.AddResultColumn("ValIBSUFReg_infp")
                notasFiscais.Query.AddResultColumn("ValIBSMunicipioReg_infp")
                ' The PIS and COFINS situation codes come from the STPis and STCofins joins below,
                ' so these prefixes must match those aliases.
                notasFiscais.Query.AddResultColumn("STPis.Codigo_st", "CSTPis_infp")
                notasFiscais.Query.AddResultColumn("STCofins.Codigo_st", "CSTCofins_infp")

                '########## Totais da Notas - Produto #######################

                notasFiscais.Query.AddResultColumn("COALESCE(ValTotServ_nfts, 0)", "ValTotServ_nfts")
                ' Service totals come from NotaFiscalTotalServico and are wrapped in COALESCE, so
                ' an invoice with no service total row reports 0 for both. The product totals that
                ' follow are not wrapped and come back NULL when NotaFiscalTotalProduto has no
                ' row.
                notasFiscais.Query.AddResultColumn("COALESCE(ValDesconto_nfts, 0)", "ValDesconto_nfts")

                notasFiscais.Query.AddResultColumn("ValTotProd_nftp")
                notasFiscais.Query.AddResultColumn("ValFrete_nftp")
                notasFiscais.Query.AddResultColumn("ValSeguro_nftp")
                ' The reported discount adds the product and service discounts, reading NULL as 0.
                ' For example, a product discount of 15 and a service discount of 20 give 35. The
                ' ValTotalNF formula below reads the table-qualified columns, not this alias, so
                ' each discount is subtracted only once.
                notasFiscais.Query.AddResultColumn("COALESCE(ValDesconto_nftp, 0) + COALESCE(ValDesconto_nfts, 0)", "ValDesconto_nftp")
                ' Accessory expenses are reported as stored even when SomaTotNfDespAcess_nftp is
                ' not 1; in that case ValTotalNF leaves them out. Freight, insurance and ICMS-ST
                ' work the same way with their own flags.
                notasFiscais.Query.AddResultColumn("ValDespAcess_nftp")
                notasFiscais.Query.AddResultColumn("ValBaseIcms_nftp")
                notasFiscais.Query.AddResultColumn("ValIcms_nftp")
                notasFiscais.Query.AddResultColumn("ValBaseIcmsSub_nftp")
                notasFiscais.Query.AddResultColumn("ValIcmsSub_nftp")
                ' ValICMSUFDest_nftp, ValCMSDesonerado_nftp and, after the two fixed zeros,
                ' ValICMSDiferido_nftp are stored only for outgoing invoices. Incoming rows carry
                ' 0 at all five of these positions.
                notasFiscais.Query.AddResultColumn("ValICMSUFDest_nftp")
                notasFiscais.Query.AddResultColumn("ValCMSDesonerado_nftp")
                ' These are fixed zero totals, in line with the per-item literals above.
                notasFiscais.Query.AddResultColumn("0", "vFCPUFDestTotal")
                notasFiscais.Query.AddResultColumn("0", "vICMSUFRemetTotal")
                notasFiscais.Query.AddResultColumn("ValICMSDiferido_nftp")
                ' These are the IPI, PIS debit and COFINS debit invoice totals. The incoming block
                ' puts ValIpi_nfetp and its PIS and COFINS credit totals under these names.
                notasFiscais.Query.AddResultColumn("ValIpi_nftp")
                notasFiscais.Query.AddResultColumn("ValPisDebito_nftp")
                notasFiscais.Query.AddResultColumn("ValCofinsDebito_nftp")
                ' ValTotalNF tests this flag before adding ValDespAcess_nftp. It also tests the
                ' ICMS-ST, freight and insurance flags, but those three are not returned as
                ' columns.
                notasFiscais.Query.AddResultColumn("SomaTotNfDespAcess_nftp")

                '########## Totais da Notas - Reforma Tributária #######################

                notasFiscais.Query.AddResultColumn("ValBaseCBSIBS_nftp")
                ' The CBS and IBS invoice totals pair with ValBaseCBSIBS_nfetp through
                ' ValIBSMunicipio_nfetp in the incoming block.
                notasFiscais.Query.AddResultColumn("ValCBS_nftp")
                notasFiscais.Query.AddResultColumn("ValIBSUF_nftp")
                notasFiscais.Query.AddResultColumn("ValIBSMunicipio_nftp")

                '########## Transporte da nota #######################

                notasFiscais.Query.AddResultColumn("Frete_nft")
                ' The transport columns come from NotasFiscaisTransporte, a left join on
                ' EmpresaNf_nft and NumNf_nft. An invoice without transport data returns NULL in
                ' all nine.
                notasFiscais.Query.AddResultColumn("Placa_nft")
                notasFiscais.Query.AddResultColumn("UfPlaca_nft")
                notasFiscais.Query.AddResultColumn("Qtde_nft")
                notasFiscais.Query.AddResultColumn("Especie_nft")
                notasFiscais.Query.AddResultColumn("Marca_nft")
                notasFiscais.Query.AddResultColumn("PesoBruto_nft")
                notasFiscais.Query.AddResultColumn("PesoLiquido_nft")
                notasFiscais.Query.AddResultColumn("Numero_nft")

                '########## Dados da transportadora #######################

                notasFiscais.Query.AddResultColumn("PessoasTransp.Nome_pes", "Transporte_Nome_pes")
                ' The transporter's name, document, type and state registration come from
                ' PessoasTransp, a second alias of Pessoas keyed by CodPes_nft. Its address comes
                ' from EnderecoTransp. The Transporte_ names keep these apart from the recipient's
                ' Pessoas columns.
                notasFiscais.Query.AddResultColumn("PessoasTransp.Cpf_pes", "Transporte_Cpf_pes")
                notasFiscais.Query.AddResultColumn("PessoasTransp.Tipo_pes", "Transporte_Tipo_pes")
                notasFiscais.Query.AddResultColumn("EnderecoTransp.Endereco_pend", "Transporte_Ender_pes")
                notasFiscais.Query.AddResultColumn("EnderecoTransp.Bairro_pend", "Transporte_Setor_pes")
                notasFiscais.Query.AddResultColumn("EnderecoTransp.Cidade_pend", "Transporte_Cidade_pes")
                notasFiscais.Query.AddResultColumn("EnderecoTransp.UF_pend", "Transporte_Uf_pes")
                notasFiscais.Query.AddResultColumn("EnderecoTransp.ComplEndereco_pend", "Transporte_Compl_pes")
                notasFiscais.Query.AddResultColumn("EnderecoTransp.NumEnd_pend", "Transporte_NumEnd_pes")
                notasFiscais.Query.AddResultColumn("PessoasTransp.Inscrest_pes", "Transporte_Inscrest_pes")

                ' The invoice total is built in SQL. Products and IPI are always added. ICMS-ST,
                ' freight, insurance and accessory expenses are added only when their SomaTot flag
                ' is 1: a CASE with no ELSE gives NULL, and COALESCE turns that NULL into 0.
                ' Services are added, and both the service and the product discount are
                ' subtracted. Example: products 1000, IPI 50, ICMS-ST 30 with flag 1, freight 20
                ' with flag 0, insurance 10 with flag 1, expenses 5 with flag 1, services 200,
                ' service discount 20 and product discount 15 give 1000+50+30+10+5+200-20-15 =
                ' 1260. Every term is wrapped in COALESCE, so a missing total row adds 0 instead
                ' of making the total NULL.
                Dim FormularioValTotalNF = "(COALESCE(NotaFiscalTotalProduto.ValTotProd_nftp, 0) + COALESCE(NotaFiscalTotalProduto.ValIpi_nftp, 0) " & _
                     " + COALESCE(CASE NotaFiscalTotalProduto.SomaTotNFIcmsSub_nftp WHEN 1 THEN NotaFiscalTotalProduto.ValIcmsSub_nftp END, 0) " & _
                     " + COALESCE(CASE NotaFiscalTotalProduto.SomaTotNfFrete_nftp WHEN 1 THEN NotaFiscalTotalProduto.ValFrete_nftp END, 0) " & _
                     " + COALESCE(CASE NotaFiscalTotalProduto.SomaTotNfSeguro_nftp WHEN 1 THEN NotaFiscalTotalProduto.ValSeguro_nftp END, 0) " & _
                     " + COALESCE(CASE NotaFiscalTotalProduto.SomaTotNfDespAcess_nftp WHEN 1 THEN NotaFiscalTotalProduto.ValDespAcess_nftp END, 0) " & _
                     " + COALESCE(NotaFiscalTotalServico.ValTotServ_nfts, 0) - COALESCE(NotaFiscalTotalServico.ValDesconto_nfts, 0) " & _
                     " - COALESCE(NotaFiscalTotalProduto.ValDesconto_nftp, 0)) "

                ' The total is added as a computed column named ValTotalNF. Because the formula
                ' refers to the total tables by name, the joins below must stay aliased
                ' NotaFiscalTotalProduto and NotaFiscalTotalServico.
                notasFiscais.Query.AddResultColumn(FormularioValTotalNF, "ValTotalNF")
                ' NULL placeholders keep the ISSQN, FCP and IPI return column names in the result.
                ' Both branches send NULL for them.
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValTotal")
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValBaseISS")
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValISS")
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValPis")
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValCofins")
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValDesc")
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValISSRetido")
                notasFiscais.Query.AddResultColumn("NULL", "ISSQNTotValDeducoes")
                notasFiscais.Query.AddResultColumn("NULL", "ValFCP")
                notasFiscais.Query.AddResultColumn("NULL", "ValFCPST")
                notasFiscais.Query.AddResultColumn("NULL", "ValFCPSTRet")
                notasFiscais.Query.AddResultColumn("NULL", "ValIPIDevol")
                ' Outgoing invoices return Status_nf as stored. Incoming rows get a value at this
                ' position that a CASE computes from Status_nfe.
                notasFiscais.Query.AddResultColumn("Status_nf")
                ' Same source marker as EntradaSaida: 1 here and 0 in the incoming branch.
                notasFiscais.Query.AddResultColumn("1", "NotaDeSaidaOuEntrada")

                ' The CSOSN and origin fields are aliased without the _infp suffix. The incoming
                ' branch uses the same aliases.
                notasFiscais.Query.AddResultColumn("NumCSOSN_infp", "NumCSOSN")
                notasFiscais.Query.AddResultColumn("CSOSN_infp", "CSOSN")
                notasFiscais.Query.AddResultColumn("OrigemProduto_infp", "OrigemProduto")

                ' The Simples Nacional credit rate and value are returned without the _infp
                ' suffix. The incoming block does the same with its _infep columns.
                notasFiscais.Query.AddResultColumn("PorcCreditoSimplesNacional_infp", "PorcCreditoSimplesNacional")
                notasFiscais.Query.AddResultColumn("ValCreditoSimplesNacional_infp", "ValCreditoSimplesNacional")

                '########################### MODELO #################################
                notasFiscais.Joins.Add("ModeloNF", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' ModeloNF is a left join from NumMnf_nf to Num_mnf and supplies CodModelo_mnf.
                notasFiscais.Joins("ModeloNF").NumMnf_nf.JoinColumn = "Num_mnf"

                '########################### EMPRESA #################################
                notasFiscais.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' Empresas joins on EmpresaEscr_nf, the bookkeeping company, not on Empresa_nf.
                ' The Emitente name, phone, e-mail and OptSimples_emp all come from this join.
                notasFiscais.Joins("Empresas").EmpresaEscr_nf.JoinColumn = "Codigo_emp"

                '########################### PESSOA #################################
                notasFiscais.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' This join on CodPes_nf is the one named Pessoas, which the PesTel join condition
                ' refers to. The transporter uses a separate alias, so the two people do not
                ' collide.
                notasFiscais.Joins("Pessoas").CodPes_nf.JoinColumn = "Cod_pes"

                '########################## CIDADE ##################################
                notasFiscais.Joins.Add("Cidades", DAL.JoinParameter.enumJoinType.RightJoin)
                ' Cidades is matched on the invoice's NumCid_nf and supplies CodIBGE_cid.
                notasFiscais.Joins("Cidades").NumCid_nf.JoinColumn = "Num_cid"

                '######################### ENDEREÇO EMITENTE ###########################
                notasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, -1, -1, -1, -1), "EnderecoEmitente", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                ' The final True goes with a SQL-text first argument, here and in every other
                ' derived-table join of this method. The joins that give a named table a second
                ' alias pass False.
                notasFiscais.Joins("EnderecoEmitente").Empresa_nf.JoinColumn = "Empresa_NfEnd"
                notasFiscais.Joins("EnderecoEmitente").Num_nf.JoinColumn = "NumNf_NfEnd"

                '######################### ENDEREÇO DESTINATÁRIO ###########################
                notasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.Destinatario, -1, -1, -1, -1), "EnderecoDestinatario", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                ' The recipient address uses the same join columns as the emitter's. Only the
                ' TipoEnderecoSaida value passed to MontaEnderecoNFSaida makes the two derived
                ' tables differ.
                notasFiscais.Joins("EnderecoDestinatario").Empresa_nf.JoinColumn = "Empresa_NfEnd"
                notasFiscais.Joins("EnderecoDestinatario").Num_nf.JoinColumn = "NumNf_NfEnd"

                '########################### ENDEREÇO RETIRADA ###########################
                notasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EnderecoRetirada, -1, -1, -1, -1), "EnderecoRetirada", DAL.JoinParameter.enumJoinType.RightJoin, True)
                ' The pickup address derived table is keyed the same way and feeds the Retirada_
                ' aliases. The delivery table below does the same for the Entrega_ aliases.
                notasFiscais.Joins("EnderecoRetirada").Empresa_nf.JoinColumn = "Empresa_NfEnd"
                notasFiscais.Joins("EnderecoRetirada").Num_nf.JoinColumn = "NumNf_NfEnd"

                '######################### ENDEREÇO ENTREGA ###########################
                notasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EnderecoEntrega, -1, -1, -1, -1), "EnderecoEntrega", DAL.JoinParameter.enumJoinType.RightJoin, True)
                notasFiscais.Joins("EnderecoEntrega").Empresa_nf.JoinColumn = "Empresa_NfEnd"
                notasFiscais.Joins("EnderecoEntrega").Num_nf.JoinColumn = "NumNf_NfEnd"

                '########################### ITENS NOTA FISCAL DO PRODUTO ###########################
                notasFiscais.Joins.Add("ItensNotaFiscalProduto", DAL.JoinParameter.enumJoinType.RightJoin)
                ' The item join is keyed by company and invoice number. STPis and STCofins below
                ' read its NumSTPis_infp and NumSTCofins_infp through
                ' Joins("ItensNotaFiscalProduto"), so this join must be added before them.
                notasFiscais.Joins("ItensNotaFiscalProduto").Empresa_nf.JoinColumn = "Empresa_infp"
                notasFiscais.Joins("ItensNotaFiscalProduto").Num_nf.JoinColumn = "NumNf_infp"

                '########################### TOTAL NOTA FISCAL DO PRODUTO ###########################
                notasFiscais.Joins.Add("NotaFiscalTotalProduto", DAL.JoinParameter.enumJoinType.RightJoin)
                ' This join, keyed by company and invoice number, supplies the product totals and
                ' the four SomaTot flags that ValTotalNF reads.
                notasFiscais.Joins("NotaFiscalTotalProduto").Empresa_nf.JoinColumn = "Empresa_nftp"
                notasFiscais.Joins("NotaFiscalTotalProduto").Num_nf.JoinColumn = "NumNf_nftp"

                '########################### TOTAL NOTA FISCAL DO SERVICO ###########################
                notasFiscais.Joins.Add("NotaFiscalTotalServico", DAL.JoinParameter.enumJoinType.RightJoin)
                ' The service totals join is keyed the same way; its two columns are the ones
                ' wrapped in COALESCE above.
                notasFiscais.Joins("NotaFiscalTotalServico").Empresa_nf.JoinColumn = "Empresa_nfts"
                notasFiscais.Joins("NotaFiscalTotalServico").Num_nf.JoinColumn = "NumNf_nfts"

                '########################### DADOS NOTA FISCAL ELETRONICA ###########################
                notasFiscais.Joins.Add("NotaFiscalElet", DAL.JoinParameter.enumJoinType.LeftJoin)
                notasFiscais.Joins("NotaFiscalElet").Empresa_nf.JoinColumn = "Empresa_nfe"
                notasFiscais.Joins("NotaFiscalElet").Num_nf.JoinColumn = "NumNf_nfe"

                '########################### DADOS DO TRANSPORTE DA NOTA FISCAL ###########################
                notasFiscais.Joins.Add("NotasFiscaisTransporte", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' The transport join must come before PessoasTransp, whose condition looks it up
                ' by the name NotasFiscaisTransporte.
                notasFiscais.Joins("NotasFiscaisTransporte").Empresa_nf.JoinColumn = "EmpresaNf_nft"
                notasFiscais.Joins("NotasFiscaisTransporte").Num_nf.JoinColumn = "NumNf_nft"

                '########################### PESSOA TRANSPORTADORA#################################
                notasFiscais.Joins.Add("Pessoas", "PessoasTransp", DAL.JoinParameter.enumJoinType.RightJoin, False)
                ' AddJoinCondition ties this alias to the transport join rather than to the
                ' invoice: CodPes_nft from NotasFiscaisTransporte is compared for equality with
                ' Cod_pes.
                notasFiscais.Joins("PessoasTransp").AddJoinCondition(notasFiscais.Joins("NotasFiscaisTransporte"),
                    _NotasFiscaisTransporte.Parameters.CodPes_nft,
                    DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                '########################## ENDERECO TRANSPORTADORA ##################################
                Dim PE As New PesEndereco
                ' PesEndereco builds its own query, and its generated SQL becomes the
                ' EnderecoTransp derived table. The Tipo_pend filter is written inline as 0
                ' because the text is pasted into this query and is never run with its own
                ' parameters.
                PE.Where.Tipo_pend.UseParameter = False
                PE.Where.Tipo_pend.Value = 0
                notasFiscais.Joins.Add(PE.Query.GenerateSQL("AND"), "EnderecoTransp", DAL.JoinParameter.enumJoinType.RightJoin, True)
                ' EnderecoTransp is tied to PessoasTransp through Cod_pes and CodPes_pend. The
                ' chain runs invoice, transport, transporter, address, and each join must exist
                ' before the next one names it.
                notasFiscais.Joins("EnderecoTransp").AddJoinCondition(notasFiscais.Joins("PessoasTransp"),
                    _Pessoas.Parameters.Cod_pes,
                    DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

                '########################### PESSOA JURIDICA #################################
                notasFiscais.Joins.Add("PesJur", DAL.JoinParameter.enumJoinType.RightJoin)
                ' PesJur is matched on the invoice's person code and supplies InsSuframa_pj.
                notasFiscais.Joins("PesJur").CodPes_nf.JoinColumn = "Cod_pj"

                '########################### SITUAÇÃO TRIBUTARIA (Pis) #################################
                notasFiscais.Joins.Add("SituacaoTributaria", "STPis", DAL.JoinParameter.enumJoinType.RightJoin, False)
                ' SituacaoTributaria is joined twice under two aliases: once on the item's PIS
                ' situation number and once on its COFINS number. Each item row therefore gets
                ' both Codigo_st values.
                notasFiscais.Joins("STPis").AddJoinCondition(notasFiscais.Joins("ItensNotaFiscalProduto"),
                    _ItensNotaFiscalProduto.Parameters.NumSTPis_infp,
                    DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_st"

                '########################### SITUAÇÃO TRIBUTARIA (Cofins) #################################
                notasFiscais.Joins.Add("SituacaoTributaria", "STCofins", DAL.JoinParameter.enumJoinType.RightJoin, False)
                notasFiscais.Joins("STCofins").AddJoinCondition(notasFiscais.Joins("ItensNotaFiscalProduto"),
                    _ItensNotaFiscalProduto.Parameters.NumSTCofins_infp,
                    DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_st"

                '############################################# Tabela telefones das pessoas #######################################################################'
                Dim SQL_PesTel As New StringBuilder
                ' A StringBuilder with a single Append turns the shared constant into the SQL text
                ' of the PesTel derived table.
                SQL_PesTel.Append(SQL_PESTEL_UM_TELEFONE_POR_PESSOA)
                notasFiscais.Joins.Add(SQL_PesTel.ToString(), "PesTel", DAL.JoinParameter.enumJoinType.RightJoin, True)
                notasFiscais.Joins("PesTel").AddJoinCondition(notasFiscais.Joins("Pessoas"), _Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "Pes_tel"

                ' Only an outgoing invoice is wanted. The filter keeps its default parameter
                ' handling because Load runs this query by itself.
                If TipoNota = TipoNotaFiscais.Saida Then
                    notasFiscais.Where.Empresa_nf.Value = Empresa_nf
                    notasFiscais.Where.Num_nf.Value = Num_nf

                    ' Item rows are sorted by item number, except for the MunicipalBrasilia model,
                    ' which skips this sort. The model is looked up only here, the one place it is
                    ' used.
                    Dim tipoModeloNotaFiscal As TiposModelosNotasFiscais = BuscaTipoNotaFiscalSaidaExistente(Empresa_nf, Num_nf)
                    If Not tipoModeloNotaFiscal = TiposModelosNotasFiscais.MunicipalBrasilia Then
                        notasFiscais.Query.AddOrderBy("Num_infp", WhereParameter.Dir.ASC)
                    End If

                    ' Load gets the same "AND" argument that GenerateSQL gets in the combined
                    ' case, so the filters are combined the same way on both paths.
                    notasFiscais.Query.Load("AND")

                    ' Returning here ends the method for every outgoing invoice, so the union code
                    ' at the end is not reached.
                    Return notasFiscais.DefaultView
                Else
                    ' In the combined case this query is never loaded on its own. Its SQL is
                    ' generated later and pasted into the union text, so each filter value is
                    ' written as a literal instead of a parameter.
                    notasFiscais.Where.Empresa_nf.UseParameter = False
                    notasFiscais.Where.Empresa_nf.Value = Empresa_nf
                    notasFiscais.Where.Num_nf.UseParameter = False
                    notasFiscais.Where.Num_nf.Value = Num_nf
                    notasFiscais.Where.Tipo_nf.UseParameter = False
                    notasFiscais.Where.Tipo_nf.Operator = WhereParameter.Operand.DIFERENT
                End If

            End If

            ' Runs for Entrada and for EntradaESaida. In the combined case the outgoing query
            ' above has been configured but not loaded.
            If TipoNota = TipoNotaFiscais.Entrada _
            OrElse TipoNota = TipoNotaFiscais.EntradaESaida _
            Then

                ' Every column below is aliased to its outgoing name so incoming rows can be read
                ' under the same names.
                notasFiscaisEntrada.Query.AddResultExpression("0", "EntradaSaida")

                ' Empresa_nfe and Num_nfe are the columns the incoming filters compare with the
                ' method's Empresa_nf and Num_nf arguments.
                notasFiscaisEntrada.Query.AddResultColumn("Empresa_nfe", "Empresa_nf")
                notasFiscaisEntrada.Query.AddResultColumn("EmpresaEscr_nfe", "EmpresaEscr_nf")
                notasFiscaisEntrada.Query.AddResultColumn("Num_nfe", "Num_nf")
                notasFiscaisEntrada.Query.AddResultColumn("NfEletronica_nfe", "NfEletronica_nf")
                ' Payment fields are not read from the incoming invoice. Fixed values fill
                ' IndPag_nf, MeioPagamento_nf and DescrMeioPagamento_nf.
                notasFiscaisEntrada.Query.AddResultColumn("0", "IndPag_nf")
                notasFiscaisEntrada.Query.AddResultColumn("15", "MeioPagamento_nf")
                notasFiscaisEntrada.Query.AddResultColumn("''", "DescrMeioPagamento_nf")
                ' Series, type and auxiliary number are read from the incoming invoice. The
                ' Tipo_nfe read here is also the column the filters below test with the DIFERENT
                ' operator.
                notasFiscaisEntrada.Query.AddResultColumn("Serie_nfe", "Serie_nf")
                notasFiscaisEntrada.Query.AddResultColumn("Tipo_nfe", "Tipo_nf")
                notasFiscaisEntrada.Query.AddResultColumn("NumNfAux_nfe", "NumNfAux_nf")
                notasFiscaisEntrada.Query.AddResultColumn("DataEmis_nfe", "DataEmis_nf")
                notasFiscaisEntrada.Query.AddResultColumn("DataSaiEnt_nfe", "DataSaiEnt_nf")
                ' CNAE_nf and CodFisc_nf get empty strings and Estrangeiro_nf gets 0, because this
                ' block reads nothing for them from the incoming invoice.
                notasFiscaisEntrada.Query.AddResultColumn("''", "CNAE_nf")
                ' Notes and the substitute state registration have direct incoming counterparts.
                notasFiscaisEntrada.Query.AddResultColumn("Obs_nfe", "Obs_nf")
                notasFiscaisEntrada.Query.AddResultColumn("IESubst_nfe", "IESubst_nf")
                notasFiscaisEntrada.Query.AddResultColumn("''", "CodFisc_nf")
                notasFiscaisEntrada.Query.AddResultColumn("0", "Estrangeiro_nf")

                ' CNAE, taxpayer type and the final-consumer flag have no incoming source and come
                ' back as empty strings.
                notasFiscaisEntrada.Query.AddResultExpression("''", "CNAE_nf_Formatado")
                notasFiscaisEntrada.Query.AddResultExpression("''", "TipoContribuinteICMS_nf")
                notasFiscaisEntrada.Query.AddResultExpression("''", "ConsumidorFinal_nf")


                notasFiscaisEntrada.Query.AddResultColumn("ChaveNFe_nfe", "ChaveNFe_nfe")
                ' The _nfee columns come from the NotaFiscalEntElet join below. TipoCredito_nfe is
                ' renamed to the outgoing name TipoNFCredito_nfe.
                notasFiscaisEntrada.Query.AddResultColumn("CRT_nfee", "CRT_nfe")
                notasFiscaisEntrada.Query.AddResultColumn("NaturezaOperacaoNFe_nfee", "NaturezaOperacaoNFe_nfe")
                notasFiscaisEntrada.Query.AddResultColumn("Protocolo_nfee", "Protocolo_nfe")
                notasFiscaisEntrada.Query.AddResultColumn("Situacao_nfee", "Situacao_nfe")
                notasFiscaisEntrada.Query.AddResultColumn("ProtocoloCancelamento_nfee", "ProtocoloCancelamento_nfe")
                notasFiscaisEntrada.Query.AddResultColumn("TipoCredito_nfe", "TipoNFCredito_nfe")
                notasFiscaisEntrada.Query.AddResultColumn("TipoDebito_nfe", "TipoDebito_nfe")
                notasFiscaisEntrada.Query.AddResultColumn("FinalidadeNFe_nfe", "FinalidadeNFe_nfe")
                ' CodModelo_mnf comes from ModeloNF, joined on NumMnf_nfe.
                notasFiscaisEntrada.Query.AddResultColumn("CodModelo_mnf")

                '########## Emitente #######################

                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.InscEstadual", "Emitente_InscrEst_NfEnd")
                ' The incoming emitter address is the EnderecoEmitente derived table that
                ' MontaEnderecoNFEntrada builds for TipoEnderecoEntrada.EmpresaEscrituracao, with
                ' -1 in its three numeric arguments. It is matched by comparing Empresa_nfe and
                ' Num_nfe with its Empresa_nfee and NumNfe_nfee columns.
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.InscMunicipal", "Emitente_InscrMunic_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.TipoPes", "Emitente_TipoPes_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.CNPJ", "Emitente_CNPJ_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.CodPessoa", "Emitente_CodPes_nf")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.Endereco", "Emitente_Endereco_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.NumEndereco", "Emitente_NumEnd_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.Complemento", "Emitente_Compl_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.Bairro", "Emitente_Bairro_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.Cidade", "Emitente_Cidade_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.CEP", "Emitente_CEP_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.UF", "Emitente_UF_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.NumCidade", "Emitente_NumCidade_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.CodIBGE", "Emitente_CodIBGE_NfEnd")
                ' This address SQL names the Banco Central nation code CodNacaoBACEN, while the
                ' outgoing address SQL names it CodNacaoBancoCentral. Both end up as
                ' Emitente_CodNacao.
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.CodNacaoBACEN", "Emitente_CodNacao")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoEmitente.DescrNacao", "Emitente_DescrNacao")
                ' The foreign-party flag is fixed at 0 for the incoming emitter, and the same
                ' applies to the recipient.
                notasFiscaisEntrada.Query.AddResultExpression("0", "Emitente_Estrangeiro")

                ' Company data come from Empresas joined on EmpresaEscr_nfe, the incoming
                ' counterpart of the outgoing EmpresaEscr_nf join.
                notasFiscaisEntrada.Query.AddResultExpression("Empresas.Desc_emp", "Emitente_Desc_emp")
                notasFiscaisEntrada.Query.AddResultExpression("Empresas.Fone_emp", "Emitente_Fone_emp")
                notasFiscaisEntrada.Query.AddResultExpression("Empresas.email_emp", "Emitente_email_emp")
                notasFiscaisEntrada.Query.AddResultExpression("Empresas.DDDFone_Emp", "Emitente_DDDFone_Emp")
                notasFiscaisEntrada.Query.AddResultColumn("OptSimples_emp")

                '########## Destinatario #######################

                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.InscEstadual", "Destinatario_InscrEst_NfEnd")
                ' For incoming invoices, the Destinatario columns read the address that
                ' MontaEnderecoNFEntrada builds for TipoEnderecoEntrada.Emitente, aliased
                ' EnderecoDestinatario. Rows with EntradaSaida 0 therefore carry that address in
                ' their Destinatario_ fields.
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.InscMunicipal", "Destinatario_InscrMunic_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.TipoPes", "Destinatario_TipoPes_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.CNPJ", "Destinatario_CNPJ_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.CodPessoa", "Destinatario_CodPes_nf")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.Endereco", "Destinatario_Endereco_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.NumEndereco", "Destinatario_NumEnd_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.Complemento", "Destinatario_Compl_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.Bairro", "Destinatario_Bairro_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.Cidade", "Destinatario_Cidade_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.CEP", "Destinatario_CEP_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.UF", "Destinatario_UF_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.NumCidade", "Destinatario_NumCidade_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.CodIBGE", "Destinatario_CodIBGE_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.DescrNacao", "Destinatario_DescrNacao")
                ' As in the outgoing block, CodNacao goes to the UAU alias and the Banco Central
                ' code, here CodNacaoBACEN, goes to Destinatario_CodNacao.
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.CodNacao", "Destinatario_CodNacaoUAU")
                notasFiscaisEntrada.Query.AddResultExpression("EnderecoDestinatario.CodNacaoBACEN", "Destinatario_CodNacao")
                notasFiscaisEntrada.Query.AddResultExpression("0", "Destinatario_Estrangeiro")

                ' Pessoas is joined on the incoming invoice's CodPes_nfe, so name, e-mail, phone
                ' and SUFRAMA registration all follow that person.
                notasFiscaisEntrada.Query.AddResultExpression("Pessoas.Nome_pes", "Destinatario_Nome_pes")
                notasFiscaisEntrada.Query.AddResultExpression("Pessoas.Email_pes", "Destinatario_Email_pes")

                notasFiscaisEntrada.Query.AddResultExpression("PesTel.Ddd_tel", "Destinatario_Ddd_tel")
                notasFiscaisEntrada.Query.AddResultExpression("PesTel.Fone_tel", "Destinatario_Fone_tel")
                notasFiscaisEntrada.Query.AddResultExpression("InsSuframa_pj", "Destinatario_InsSuframa_pj")

                '########## Retirada #######################

                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_CNPJ_NfEnd")
                ' No pickup or delivery address is joined for incoming invoices. These NULLs only
                ' fill the twenty positions the outgoing block uses for them.
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_TipoPes_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_Endereco_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_NumEnd_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_Compl_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_Bairro_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_CodIBGE_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_Cidade_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_UF_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Retirada_Estrangeiro")

                '########## Entrega #######################

                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_CNPJ_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_TipoPes_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_Endereco_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_NumEnd_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_Compl_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_Bairro_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_CodIBGE_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_Cidade_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_UF_NfEnd")
                notasFiscaisEntrada.Query.AddResultExpression("NULL", "Entrega_Estrangeiro")
                ' CodIBGE_cid is read from the Cidades join on NumCid_nfe.
                notasFiscaisEntrada.Query.AddResultExpression("CodIBGE_cid", "CodIBGE_PracaPag")

                '########## Itens da nota ######################

                notasFiscaisEntrada.Query.AddResultColumn("Num_infep", "Num_infp")
                ' Items come from ItensNotaFiscalEntProduto, a left join on Empresa_infep and
                ' NumNfe_infep. An incoming invoice with two items yields two rows. One with no
                ' items still yields one row, with NULL item columns.
                notasFiscaisEntrada.Query.AddResultColumn("NumProd_infep", "NumProd_infp")
                notasFiscaisEntrada.Query.AddResultColumn("CodigoEAN_infep", "CodigoEAN_infp")
                notasFiscaisEntrada.Query.AddResultColumn("DescrProd_infep", "DescrProd_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NCM_infep", "NCM_infp")
                notasFiscaisEntrada.Query.AddResultColumn("CEST_infep", "CEST_infp")
                ' ExTIPI_infp is an empty string for every incoming item.
                notasFiscaisEntrada.Query.AddResultColumn("''", "ExTIPI_infp")
                notasFiscaisEntrada.Query.AddResultColumn("CFOP_infep", "CFOP_infp")
                notasFiscaisEntrada.Query.AddResultColumn("Qtde_infep", "Qtde_infp")
                notasFiscaisEntrada.Query.AddResultColumn("Unid_infep", "Unid_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValUnit_infep", "ValUnit_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValTotProd_infep", "ValTotProd_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValFrete_infep", "ValFrete_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValSeguro_infep", "ValSeguro_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValDesconto_infep", "ValDesconto_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValOutrasDespAcess_infep", "ValOutrasDespAcess_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValDespAcess_infep", "ValDespAcess_infp")
                notasFiscaisEntrada.Query.AddResultColumn("St_infep", "St_infp")
                notasFiscaisEntrada.Query.AddResultColumn("MotivoDesoneracaoICMS_infep", "MotivoDesoneracaoICMS_infp")
                ' For incoming items the ICMS exemption value is fixed at 0 and the Tbfi code at
                ' NULL, although the exemption reason is read from MotivoDesoneracaoICMS_infep.
                notasFiscaisEntrada.Query.AddResultColumn("0", "ValCMSDesonerado_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "CodigoTbfi_infp")
                notasFiscaisEntrada.Query.AddResultExpression("SUBSTRING(St_infep, 1,1)", "St_infpOrig")
                notasFiscaisEntrada.Query.AddResultExpression("SUBSTRING(St_infep, 2,2)", "St_infpCst")
                ' From here to ValICMSSub_infp, the ICMS and ICMS-ST columns map one for one from
                ' the _infep names onto the outgoing names.
                notasFiscaisEntrada.Query.AddResultColumn("ModalidadeBaseICMS_infep", "ModalidadeBaseICMS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValTotBaseICMS_infep", "ValTotBaseICMS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcICMS_Infep", "PorcICMS_Infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValTotICMS_infep", "ValTotICMS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcReduc_Infep", "PorcReduc_Infp")
                notasFiscaisEntrada.Query.AddResultColumn("ModalidadeBaseICMSSub_infep", "ModalidadeBaseICMSSub_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValBaseICMSSub_infep", "ValBaseICMSSub_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcICMSSub_infep", "PorcICMSSub_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcReducICMSSub_infep", "PorcReducICMSSub_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcMargemICMSSub_infep", "PorcMargemICMSSub_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValICMSSub_infep", "ValICMSSub_infp")
                ' Interstate ICMS and deferral fields are fixed at 0 for incoming items.
                notasFiscaisEntrada.Query.AddResultColumn("0", "ValBaseICMSUFDest_infp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "pFCPUFDest")
                notasFiscaisEntrada.Query.AddResultColumn("0", "PorcICMSUFDest_infp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "PorcICMSInter_infp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "pICMSInterPart")
                notasFiscaisEntrada.Query.AddResultColumn("0", "vFCPUFDest")
                notasFiscaisEntrada.Query.AddResultColumn("0", "ValICMSUFDest_infp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "vICMSUFRemet")
                notasFiscaisEntrada.Query.AddResultColumn("0", "PorcICMSDiferido_infp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "ValICMSDiferido_infp")
                ' The IPI values are read from the incoming item, unlike the interstate ICMS block
                ' just above.
                notasFiscaisEntrada.Query.AddResultColumn("StIPI_infep", "StIPI_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValTotBaseIPI_infep", "ValTotBaseIPI_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcIPI_Infep", "PorcIPI_Infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValTotIPI_infep", "ValTotIPI_infp")
                ' PIS and COFINS credit values from the incoming item are returned under the
                ' outgoing Debito names. The invoice totals further down do the same.
                notasFiscaisEntrada.Query.AddResultColumn("ValBasePisCredito_infep", "ValBasePisDebito_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcPisCredito_infep", "PorcPisDebito_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValPisCredito_infep", "ValPisDebito_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValBaseCofinsCredito_infep", "ValBaseCofinsDebito_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcCofinsCredito_infep", "PorcCofinsDebito_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValCofinsCredito_infep", "ValCofinsDebito_infp")

                ' Each CBS and IBS column has a stored _infep counterpart. The eight Reg columns
                ' that follow do not.
                notasFiscaisEntrada.Query.AddResultColumn("STCBS_infep", "STCBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NumSTCBS_infep", "NumSTCBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ClassTribCBS_infep", "ClassTribCBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcentReducaoCBS_infep", "PorcentReducaoCBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcentReducaoIBS_infep", "PorcentReducaoIBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcCBS_infep", "PorcCBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcCBSEfetiva_infep", "PorcCBSEfetiva_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcIBSUF_infep", "PorcIBSUF_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcIBSUFEfetiva_infep", "PorcIBSUFEfetiva_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcIBSMunicipio_infep", "PorcIBSMunicipio_infp")
                notasFiscaisEntrada.Query.AddResultColumn("PorcIBSMunicipioEfetiva_infep", "PorcIBSMunicipioEfetiva_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValBaseCBSIBS_infep", "ValBaseCBSIBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValCBS_infep", "ValCBS_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValIBSUF_infep", "ValIBSUF_infp")
                notasFiscaisEntrada.Query.AddResultColumn("ValIBSMunicipio_infep", "ValIBSMunicipio_infp")
                'NOVAS RTC DESONERAÇÃO - 972706
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "STCBSReg_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ClassTribCBSReg_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "PorcCBSReg_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "PorcIBSUFReg_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "PorcIBSMunicipioReg_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ValCBSReg_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ValIBSUFReg_infp")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ValIBSMunicipioReg_infp")
                ' STPis and STCofins are the two SituacaoTributaria aliases joined below, on the
                ' incoming item's NumSTPis_infep and NumSTCofins_infep.
                notasFiscaisEntrada.Query.AddResultExpression("STPis.Codigo_st", "CSTPis_infp")
                notasFiscaisEntrada.Query.AddResultExpression("STCofins.Codigo_st", "CSTCofins_infp")

                '########## Totais da Notas - Produto #######################

                notasFiscaisEntrada.Query.AddResultExpression("COALESCE(ValTotServ_nfets, 0)", "ValTotServ_nfts")
                ' Incoming invoices send 0 as the service discount, and their total subtracts only
                ' the product discount.
                notasFiscaisEntrada.Query.AddResultExpression("0", "ValDesconto_nfts")

                ' Product totals are read from NotaFiscalEntTotalProduto, a left join, without
                ' COALESCE. An incoming invoice with no product total row returns NULL in all of
                ' them, and the total formula then gives a NULL ValTotalNF.
                notasFiscaisEntrada.Query.AddResultColumn("ValTotProd_nfetp", "ValTotProd_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValFrete_nfetp", "ValFrete_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValSeguro_nfetp", "ValSeguro_nftp")
                ' Only the product discount is reported here, while the outgoing block sums
                ' product and service discounts under this name. For example, an incoming product
                ' discount of 15 is returned as 15, whatever the service totals hold.
                notasFiscaisEntrada.Query.AddResultColumn("ValDesconto_nfetp", "ValDesconto_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValDespAcess_nfetp", "ValDespAcess_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValBaseIcms_nfetp", "ValBaseIcms_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValIcms_nfetp", "ValIcms_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValBaseIcmsSub_nfetp", "ValBaseIcmsSub_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValIcmsSub_nfetp", "ValIcmsSub_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "ValICMSUFDest_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "ValCMSDesonerado_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("0", "vFCPUFDestTotal")
                notasFiscaisEntrada.Query.AddResultColumn("0", "vICMSUFRemetTotal")
                notasFiscaisEntrada.Query.AddResultColumn("0", "ValICMSDiferido_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValIpi_nfetp", "ValIpi_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValPisCredito_nfetp", "ValPisDebito_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValCofinsCredito_nfetp", "ValCofinsDebito_nftp")
                ' The incoming ValTotalNF formula also tests this flag before it adds the
                ' accessory expenses.
                notasFiscaisEntrada.Query.AddResultColumn("SomaTotNfDespAcess_nfetp", "SomaTotNfDespAcess_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValBaseCBSIBS_nfetp", "ValBaseCBSIBS_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValCBS_nfetp", "ValCBS_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValIBSUF_nfetp", "ValIBSUF_nftp")
                notasFiscaisEntrada.Query.AddResultColumn("ValIBSMunicipio_nfetp", "ValIBSMunicipio_nftp")
                '########## Transporte da nota #######################

                notasFiscaisEntrada.Query.AddResultColumn("Frete_nfet", "Frete_nft")
                ' The transport fields map from NotasFiscaisEntTransporte, a left join on
                ' Empresa_nfet and NumNfe_nfet.
                notasFiscaisEntrada.Query.AddResultColumn("Placa_nfet", "Placa_nft")
                notasFiscaisEntrada.Query.AddResultColumn("UfPlaca_nfet", "UfPlaca_nft")
                notasFiscaisEntrada.Query.AddResultColumn("Qtde_nfet", "Qtde_nft")
                notasFiscaisEntrada.Query.AddResultColumn("Especie_nfet", "Especie_nft")
                notasFiscaisEntrada.Query.AddResultColumn("Marca_nfet", "Marca_nft")
                notasFiscaisEntrada.Query.AddResultColumn("PesoBruto_nfet", "PesoBruto_nft")
                notasFiscaisEntrada.Query.AddResultColumn("PesoLiquido_nfet", "PesoLiquido_nft")
                notasFiscaisEntrada.Query.AddResultColumn("Numero_nfet", "Numero_nft")


                '########## Dados da transportadora #######################

                notasFiscaisEntrada.Query.AddResultColumn("PessoasTransp.Nome_pes", "Transporte_Nome_pes")
                ' The transporter columns mirror the outgoing ones, through PessoasTransp and
                ' EnderecoTransp, which are built the same way below.
                notasFiscaisEntrada.Query.AddResultColumn("PessoasTransp.Cpf_pes", "Transporte_Cpf_pes")
                notasFiscaisEntrada.Query.AddResultColumn("PessoasTransp.Tipo_pes", "Transporte_Tipo_pes")
                notasFiscaisEntrada.Query.AddResultColumn("EnderecoTransp.Endereco_pend", "Transporte_Ender_pes")
                notasFiscaisEntrada.Query.AddResultColumn("EnderecoTransp.Bairro_pend", "Transporte_Setor_pes")
                notasFiscaisEntrada.Query.AddResultColumn("EnderecoTransp.Cidade_pend", "Transporte_Cidade_pes")
                notasFiscaisEntrada.Query.AddResultColumn("EnderecoTransp.UF_pend", "Transporte_Uf_pes")
                notasFiscaisEntrada.Query.AddResultColumn("EnderecoTransp.ComplEndereco_pend", "Transporte_Compl_pes")
                notasFiscaisEntrada.Query.AddResultColumn("EnderecoTransp.NumEnd_pend", "Transporte_NumEnd_pes")
                notasFiscaisEntrada.Query.AddResultColumn("PessoasTransp.Inscrest_pes", "Transporte_Inscrest_pes")

                ' The incoming total follows the outgoing rules, except that no service discount
                ' is subtracted. ValTotProd_nfetp and ValIpi_nfetp are not wrapped in COALESCE. If
                ' either is NULL, or the product total row is missing, the whole total is NULL.
                ' Example: products 800, IPI 40, ICMS-ST 25 with flag 1, freight 10 with flag 1,
                ' no insurance, expenses or services, and discount 5 give 800+40+25+10-5 = 870.
                Dim FormularioValTotalNF = "(NotaFiscalEntTotalProduto.ValTotProd_nfetp + NotaFiscalEntTotalProduto.ValIpi_nfetp " & _
                " + COALESCE(CASE NotaFiscalEntTotalProduto.SomaTotNFIcmsSub_nfetp WHEN 1 THEN NotaFiscalEntTotalProduto.ValIcmsSub_nfetp END, 0) " & _
                " + COALESCE(CASE NotaFiscalEntTotalProduto.SomaTotNfFrete_nfetp WHEN 1 THEN NotaFiscalEntTotalProduto.ValFrete_nfetp END, 0) " & _
                " + COALESCE(CASE NotaFiscalEntTotalProduto.SomaTotNfSeguro_nfetp WHEN 1 THEN NotaFiscalEntTotalProduto.ValSeguro_nfetp END, 0) " & _
                " + COALESCE(CASE NotaFiscalEntTotalProduto.SomaTotNfDespAcess_nfetp WHEN 1 THEN NotaFiscalEntTotalProduto.ValDespAcess_nfetp END, 0) " & _
                " + COALESCE(NotaFiscalEntTotalServico.ValTotServ_nfets, 0) - COALESCE(NotaFiscalEntTotalProduto.ValDesconto_nfetp, 0)) "

                ' The formula names NotaFiscalEntTotalProduto and NotaFiscalEntTotalServico
                ' directly, so those join aliases must keep these names.
                notasFiscaisEntrada.Query.AddResultExpression(FormularioValTotalNF, "ValTotalNF")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValTotal")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValBaseISS")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValISS")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValPis")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValCofins")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValDesc")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValISSRetido")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ISSQNTotValDeducoes")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ValFCP")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ValFCPST")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ValFCPSTRet")
                notasFiscaisEntrada.Query.AddResultColumn("NULL", "ValIPIDevol")

                ' Status da nota
                ' 1 = Autorizada | 2 = Rejeitada | 3 = Denegada | 4 = Inutilizada | 5 = Bloqueada
                'Porém o UAU considera:
                '0 = Aguardando processamento
                '1 = Transmitida
                '2 = Cancelada

                FormularioValTotalNF = "(CASE WHEN Status_nfe = 0 THEN 0 "
                ' The CASE maps Status_nfe 0 and 1 to 0, and 2 to 1. It has no ELSE, so any other
                ' value, or a NULL status, gives NULL. For example, an incoming invoice with
                ' Status_nfe 2 comes back with Status_nf 1.
                FormularioValTotalNF += "WHEN Status_nfe = 1 THEN 0 "
                FormularioValTotalNF += "WHEN Status_nfe = 2 THEN 1 END)"

                ' FormularioValTotalNF is reused for the status text only after the total
                ' expression was passed to AddResultExpression, so ValTotalNF keeps the total
                ' formula. If the reassignment moved above that call, the status CASE would go
                ' into both columns.
                notasFiscaisEntrada.Query.AddResultExpression(FormularioValTotalNF, "Status_nf")
                notasFiscaisEntrada.Query.AddResultColumn("0", "NotaDeSaidaOuEntrada")

                notasFiscaisEntrada.Query.AddResultColumn("NumCSOSN_infep", "NumCSOSN")
                notasFiscaisEntrada.Query.AddResultColumn("CSOSN_infep", "CSOSN")
                notasFiscaisEntrada.Query.AddResultColumn("OrigemProduto_infep", "OrigemProduto")

                notasFiscaisEntrada.Query.AddResultColumn("PorcCreditoSimplesNacional_infep", "PorcCreditoSimplesNacional")
                notasFiscaisEntrada.Query.AddResultColumn("ValCreditoSimplesNacional_infep", "ValCreditoSimplesNacional")

                '########################### MODELO #################################
                notasFiscaisEntrada.Joins.Add("ModeloNF", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' ModeloNF is matched on NumMnf_nfe and supplies CodModelo_mnf for incoming rows.
                notasFiscaisEntrada.Joins("ModeloNF").NumMnf_nfe.JoinColumn = "Num_mnf"

                '########################### EMPRESA #################################
                notasFiscaisEntrada.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.LeftJoin)
                notasFiscaisEntrada.Joins("Empresas").EmpresaEscr_nfe.JoinColumn = "Codigo_emp"

                '########################### PESSOA #################################
                notasFiscaisEntrada.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
                notasFiscaisEntrada.Joins("Pessoas").CodPes_nfe.JoinColumn = "Cod_pes"

                '########################## CIDADE ################################
                notasFiscaisEntrada.Joins.Add("Cidades", DAL.JoinParameter.enumJoinType.RightJoin)
                notasFiscaisEntrada.Joins("Cidades").NumCid_nfe.JoinColumn = "Num_cid"

                ' ######################### ENDEREÇO EMITENTE ###########################
                notasFiscaisEntrada.Joins.Add(MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, -1, -1), "EnderecoEmitente", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                ' Both address joins of this block use Empresa_nfee and NumNfe_nfee as the derived
                ' table's key columns. Only the TipoEnderecoEntrada value passed to
                ' MontaEnderecoNFEntrada separates emitter from recipient.
                notasFiscaisEntrada.Joins("EnderecoEmitente").Empresa_nfe.JoinColumn = "Empresa_nfee"
                notasFiscaisEntrada.Joins("EnderecoEmitente").Num_nfe.JoinColumn = "NumNfe_nfee"

                '########################### ENDEREÇO DESTINATÁRIO ###########################
                notasFiscaisEntrada.Joins.Add(MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, -1, -1), "EnderecoDestinatario", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                notasFiscaisEntrada.Joins("EnderecoDestinatario").Empresa_nfe.JoinColumn = "Empresa_nfee"
                notasFiscaisEntrada.Joins("EnderecoDestinatario").Num_nfe.JoinColumn = "NumNfe_nfee"

                '########################### ITENS NOTA FISCAL DO PRODUTO ###########################
                notasFiscaisEntrada.Joins.Add("ItensNotaFiscalEntProduto", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' The item join must come before STPis and STCofins, whose conditions look it up
                ' by the name ItensNotaFiscalEntProduto.
                notasFiscaisEntrada.Joins("ItensNotaFiscalEntProduto").Empresa_nfe.JoinColumn = "Empresa_infep"
                notasFiscaisEntrada.Joins("ItensNotaFiscalEntProduto").Num_nfe.JoinColumn = "NumNfe_infep"

                '########################### TOTAL NOTA FISCAL DO PRODUTO ###########################
                notasFiscaisEntrada.Joins.Add("NotaFiscalEntTotalProduto", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' This join supplies the product totals and the SomaTot flags that the incoming
                ' ValTotalNF formula reads.
                notasFiscaisEntrada.Joins("NotaFiscalEntTotalProduto").Empresa_nfe.JoinColumn = "Empresa_nfetp"
                notasFiscaisEntrada.Joins("NotaFiscalEntTotalProduto").Num_nfe.JoinColumn = "NumNfe_nfetp"

                '########################### TOTAL NOTA FISCAL DO SERVICO ###########################
                notasFiscaisEntrada.Joins.Add("NotaFiscalEntTotalServico", DAL.JoinParameter.enumJoinType.RightJoin)
                ' Service totals are joined for ValTotServ_nfts and for the total formula. Nothing
                ' in this block reads a service discount.
                notasFiscaisEntrada.Joins("NotaFiscalEntTotalServico").Empresa_nfe.JoinColumn = "Empresa_nfets"
                notasFiscaisEntrada.Joins("NotaFiscalEntTotalServico").Num_nfe.JoinColumn = "NumNfe_nfets"

                '########################### NOTA FISCAL ENTRADA ELETRONICA ###########################
                notasFiscaisEntrada.Joins.Add("NotaFiscalEntElet", DAL.JoinParameter.enumJoinType.LeftJoin)
                notasFiscaisEntrada.Joins("NotaFiscalEntElet").Empresa_nfe.JoinColumn = "Empresa_nfee"
                notasFiscaisEntrada.Joins("NotaFiscalEntElet").Num_nfe.JoinColumn = "NumNfe_nfee"

                '########################### TRANSPORTE USADO NA NOTA FISCAL DE ENTRADA ###########################
                notasFiscaisEntrada.Joins.Add("NotasFiscaisEntTransporte", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' NotasFiscaisEntTransporte must be added before PessoasTransp, whose condition
                ' looks it up by name and compares its CodPes_nfet with Cod_pes.
                notasFiscaisEntrada.Joins("NotasFiscaisEntTransporte").Empresa_nfe.JoinColumn = "Empresa_nfet"
                notasFiscaisEntrada.Joins("NotasFiscaisEntTransporte").Num_nfe.JoinColumn = "NumNfe_nfet"

                '########################### PESSOA TRANSPORTADORA #################################
                notasFiscaisEntrada.Joins.Add("Pessoas", "PessoasTransp", DAL.JoinParameter.enumJoinType.RightJoin, False)
                notasFiscaisEntrada.Joins("PessoasTransp").AddJoinCondition(notasFiscaisEntrada.Joins("NotasFiscaisEntTransporte"),
                    _NotasFiscaisEntTransporte.Parameters.CodPes_nfet,
                    DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                '########################### ENDERECO TRANSPORTADORA #################################
                Dim PE As New PesEndereco
                ' This PE is declared inside the incoming block, separate from the one in the
                ' outgoing block. Each branch therefore generates its own EnderecoTransp SQL, with
                ' the Tipo_pend value 0 written inline.
                PE.Where.Tipo_pend.UseParameter = False
                PE.Where.Tipo_pend.Value = 0
                notasFiscaisEntrada.Joins.Add(PE.Query.GenerateSQL("AND"), "EnderecoTransp", DAL.JoinParameter.enumJoinType.RightJoin, True)
                notasFiscaisEntrada.Joins("EnderecoTransp").AddJoinCondition(notasFiscaisEntrada.Joins("PessoasTransp"),
                _Pessoas.Parameters.Cod_pes,
                DAL.WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

                '########################### PESSOA JURIDICA #################################
                notasFiscaisEntrada.Joins.Add("PesJur", DAL.JoinParameter.enumJoinType.RightJoin)
                ' PesJur is matched on the incoming invoice's CodPes_nfe to supply InsSuframa_pj.
                notasFiscaisEntrada.Joins("PesJur").CodPes_nfe.JoinColumn = "Cod_pj"

                '########################### SITUAÇÃO TRIBUTARIA (Pis) #################################
                notasFiscaisEntrada.Joins.Add("SituacaoTributaria", "STPis", DAL.JoinParameter.enumJoinType.RightJoin, False)
                ' As in the outgoing block, the two SituacaoTributaria aliases follow the incoming
                ' item's PIS and COFINS situation numbers.
                notasFiscaisEntrada.Joins("STPis").AddJoinCondition(notasFiscaisEntrada.Joins("ItensNotaFiscalEntProduto"),
                        _ItensNotaFiscalEntProduto.Parameters.NumSTPis_infep,
                        DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_st"

                '########################### SITUAÇÃO TRIBUTARIA (Cofins) #################################
                notasFiscaisEntrada.Joins.Add("SituacaoTributaria", "STCofins", DAL.JoinParameter.enumJoinType.RightJoin, False)
                notasFiscaisEntrada.Joins("STCofins").AddJoinCondition(notasFiscaisEntrada.Joins("ItensNotaFiscalEntProduto"),
                        _ItensNotaFiscalEntProduto.Parameters.NumSTCofins_infep,
                        DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_st"

                '############################################# Tabela telefones das pessoas #######################################################################'
                Dim SQL_PesTel As New StringBuilder
                ' The same shared constant builds the PesTel derived table for this branch.
                SQL_PesTel.Append(SQL_PESTEL_UM_TELEFONE_POR_PESSOA)
                notasFiscaisEntrada.Joins.Add(SQL_PesTel.ToString(), "PesTel", DAL.JoinParameter.enumJoinType.RightJoin, True)
                notasFiscaisEntrada.Joins("PesTel").AddJoinCondition(notasFiscaisEntrada.Joins("Pessoas"), _Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.Equal).JoinColumn = "Pes_tel"

                'Filtros
                If TipoNota = TipoNotaFiscais.Entrada Then

                    ' The Entrada filters keep the repository's default parameter handling,
                    ' because Load runs this query on its own.
                    notasFiscaisEntrada.Where.Empresa_nfe.Value = Empresa_nf
                    notasFiscaisEntrada.Where.Num_nfe.Value = Num_nf
                    ' Besides company and number, a DIFERENT filter on Tipo_nfe with the value
                    ' "0,2" applies, so an invoice with a matching company and number can still be
                    ' left out by its type. The combined case applies the same filter.
                    notasFiscaisEntrada.Where.Tipo_nfe.Operator = WhereParameter.Operand.DIFERENT
                    notasFiscaisEntrada.Where.Tipo_nfe.Value = "0,2"

                    ' Load and DefaultView return the incoming rows alone. The union below is
                    ' reached only for EntradaESaida.
                    notasFiscaisEntrada.Query.Load("AND")
                    Return notasFiscaisEntrada.DefaultView
                Else
                    ' These are the same filters as the Entrada case above. They are written as
                    ' literals because this SQL is only embedded in the union text, never loaded
                    ' by itself.
                    notasFiscaisEntrada.Where.Empresa_nfe.UseParameter = False
                    notasFiscaisEntrada.Where.Empresa_nfe.Value = Empresa_nf
                    notasFiscaisEntrada.Where.Num_nfe.UseParameter = False
                    notasFiscaisEntrada.Where.Num_nfe.Value = Num_nf
                    notasFiscaisEntrada.Where.Tipo_nfe.UseParameter = False
                    notasFiscaisEntrada.Where.Tipo_nfe.Operator = WhereParameter.Operand.DIFERENT
                    notasFiscaisEntrada.Where.Tipo_nfe.Value = "0,2"
                End If
            End If

            ' The two branch queries are joined with UNION ALL, which pairs columns by position,
            ' not by alias, and takes the result names from the first query. Any column added,
            ' removed or moved in one branch needs a counterpart at the same position in the other
            ' branch, or every later value lands under the wrong name. UNION ALL also keeps every
            ' row from both sides without removing duplicates.
            Dim str As New StringBuilder
            ' Both GenerateSQL calls run after both blocks have finished, so each one sees its
            ' repository's complete set of columns, joins and filters.
            str.AppendLine("Select * FROM (")
            str.AppendLine(notasFiscais.Query.GenerateSQL("AND"))
            ' For example, say company 1 has number 100 both as an outgoing invoice with three
            ' items and as an incoming invoice with two, and both pass their filters. The combined
            ' result then has five rows: three with EntradaSaida 1 and two with 0.
            str.AppendLine(" UNION ALL ")
            str.AppendLine(notasFiscaisEntrada.Query.GenerateSQL("AND"))
            ' The closing parenthesis ends the derived table. It takes the outgoing repository's
            ' QuerySource as its name, as ConsultarNotaFiscalDadosNFe does.
            str.AppendFormat(") As {0}", notasFiscais.QuerySource)

            ' The combined text is run as a plain command with Nothing as the parameter argument.
            ' This is why the combined branches set UseParameter = False and write their filter
            ' values straight into the generated SQL.
            Return notasFiscais.ExecuteSql(str.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace. No cleanup or logging happens here.
            Throw
        End Try

    End Function

#End Region


End Class
