namespace Talledex.UAU.ContratosVendas.AppServices.ContasRecebidas
{
    using Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Interfaces.ContasRecebidas;
    using Injector.Clientes;

    /// <summary>
    /// Maps the received-installment rows from the data service into caller-supplied model types,
    /// and also lists payers, invoices and installment types.
    /// </summary>
    internal class ContasRecebidasService : IContasRecebidasService
    {
        /// <summary>
        /// The data service comes from the service factory at construction, so a failure to resolve
        /// it surfaces when this service is created, not on the first query.
        /// </summary>
        public ContasRecebidasService()
        {
            servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas.IContasRecebidas>();
        }

        private Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas.IContasRecebidas servico;

        /// <summary>
        /// All filters are passed to the data service as they are received, with no checking here.
        /// Each row comes back as a string-typed DTO and is copied into a new T.
        /// </summary>
        public List<T> ConsultarContasRecebidas<T>(string dataInicial, string dataFinal, string usrLogin, string strObrasEscolhidas, string strVisao, string notaEmpresa, string notaObra, string notaVenda, string notaNum, string strTipoParcelas, string strCliente, int option) where T : class, Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas.IContasRecebidas
        {
            // Rows are always read as DtoContasRecebidas, whatever T is. Only the mapping below
            // decides what reaches the caller.
            var conta = servico.ConsultarContasRecebidas<DtoContasRecebidas>(dataInicial, dataFinal, usrLogin, strObrasEscolhidas, strVisao, notaEmpresa, notaObra, notaVenda, notaNum, strTipoParcelas, strCliente, option);

            return conta.Select(x =>
            {
                // T is created with its parameterless constructor. A T without one throws at run
                // time, not at compile time.
                var e = Activator.CreateInstance<T>();
                e.RepassarLocador = x.RepassarLocador_Rec;
                // Convert.ToDecimal and Convert.ToInt32 return 0 for a null string, but throw
                // FormatException for an empty or non-numeric string. One bad value in any row
                // fails the whole list.
                e.TotAcrescimo = Convert.ToDecimal(x.TotAcresc);
                e.VlDescCustaConf = Convert.ToDecimal(x.ValDescontoCustaConf_Rec);
                e.TotCorrAtraso = Convert.ToDecimal(x.TotCorrecaoAtr);
                e.DescCondicConf = Convert.ToDecimal(x.ValDescontoCondicionalConf_Rec);
                e.VlrParcela = Convert.ToDecimal(x.ValorParcela);
                // The grace-day fields are parsed as Int32, so a value with decimals such as "5.0"
                // throws instead of being truncated.
                e.DiasCarenciaPara = Convert.ToInt32(x.CarenciaAtraso_Rec);
                e.CorrAtrasoConf = Convert.ToDecimal(x.VlCorrecaoAtrConf_Rec);
                e.DiasCarenciaParaCobrarCorr = Convert.ToInt32(x.CarenciaAtrasoCorrecao_Rec);
                e.CobrarCorrecao = x.CobrarCorrecao_Rec;
                e.AcrescimoConf = Convert.ToDecimal(x.VlAcresConf_Rec);
                e.VlDescCustaNConf = Convert.ToDecimal(x.ValDescontoCusta_Rec);
                e.CobrarJurosAtr = x.CobrarJurosAtr_Rec;
                e.JurosAtrasoNConf = Convert.ToDecimal(x.VlJuros_Rec);
                e.JurosMesDiaDataJuros = x.DtJurosComJuros_Rec;
                // Competence is the only date guarded against null. When the source is null,
                // Competencia keeps the default value of T.
                if (x.DataIniPeriodoAluguel_Rec != null)
                {
                    e.Competencia = Convert.ToDateTime(x.DataIniPeriodoAluguel_Rec);
                }
                // Formats the installment interest as text rounded to two places with a percent
                // sign. For example, "1.2345" becomes "1.23%". Decimal.Round uses banker's
                // rounding, so "0.125" becomes "0.12". Both parsing and ToString follow the
                // current culture.
                e.JurosPar = Decimal.Round(Decimal.Parse(x.JurosParc_Rec.ToString()), 2).ToString() + "%";
                // Convert.ToDateTime returns DateTime.MinValue for a null string and throws for
                // text it cannot parse. Every date below except Competencia follows this rule.
                e.DtReajuste = Convert.ToDateTime(x.DtIdxParc_Rec);
                // Uses the same two-place rounding and percent formatting as JurosPar. A null
                // PorcentVl_Rec throws on ToString before parsing starts.
                e.Porc = Decimal.Round(Decimal.Parse(x.PorcentVl_Rec.ToString()), 2).ToString() + "%";
                e.OrigemCustas = x.OrigemCusta_Rec;
                e.PrincNConf = Convert.ToDecimal(x.Valor_Rec);
                e.CobrarCPMF = x.CobrarCPMF_Rec;
                e.DescAdiantamento = Convert.ToDecimal(x.VlrDescAdiant_Rec);
                e.Empresa = Convert.ToInt32(x.Empresa_Rec);
                e.DescCondicN = Convert.ToDecimal(x.ValDescontoCondicional_Rec);
                e.DescrCustas = x.Descr_Ctp;
                e.JurosAtrasoConf = Convert.ToDecimal(x.VlJurosConf_Rec);
                e.CodPers = Convert.ToInt32(x.Cliente_Rec);
                e.DescrEmpresa = x.Desc_emp;
                e.DescrObra = x.descr_obr;
                e.DtCadParc = Convert.ToDateTime(x.DataCad_Rec);
                e.DescNConf = Convert.ToDecimal(x.VlDesconto_Rec);
                e.TotDescCondic = Convert.ToDecimal(x.TotDescCondic);
                e.Venda = Convert.ToInt32(x.NumVend_Rec);
                e.DescConf = Convert.ToDecimal(x.VlDescontoConf_Rec);
                e.CobrarTxAdm = x.CobrarTxAdm_Rec;
                e.UsuDesc = x.UserDesc_Rec;
                e.NumParcGeral = Convert.ToInt32(x.NumParcGer_Rec);
                e.TotTaxaBoleto = Convert.ToDecimal(x.TotTaxaBol);
                e.TipoSeguro = x.TipoSeguro_Rec;
                e.CapPrincipal = x.Cap_Rec;
                e.Parcela = Convert.ToInt32(x.NumParc_Rec);
                e.TotDesc = Convert.ToDecimal(x.TotDesc);
                e.DescrPadraoCobranca = x.Descr_pcb;
                e.IntExt = x.IntExt_VRec;
                e.MultaNConf = Convert.ToDecimal(x.VlMulta_Rec);
                e.Frequencia = x.Descr_tv;
                e.TotJuros = Convert.ToDecimal(x.TotJurParc);
                e.JurosConf = Convert.ToDecimal(x.VlJurosParcConf_Rec);
                e.DtJuros = Convert.ToDateTime(x.DtJurParc_Rec);
                e.VlDescImpostoNConf = Convert.ToDecimal(x.ValDescontoImposto_Rec);
                e.VlConfir = Convert.ToDecimal(x.TotConf);
                e.Status = x.Status_Rec;
                e.ObsCustas = x.Obs_Rec;
                e.VlDescImpostoConf = Convert.ToDecimal(x.ValDescontoImpostoConf_Rec);
                e.TipoAmort = x.AmortParc_Rec;
                e.PadraoCobranca = Convert.ToInt32(x.NumPcb_Rec);
                // NumReceb_Rec is already an int in the DTO, so it is copied without conversion.
                e.NumReceb = x.NumReceb_Rec;
                e.CorrAtrasoNConf = Convert.ToDecimal(x.VlCorrecaoAtr_Rec);
                e.ParcOrigem = Convert.ToInt32(x.OrigParc_Rec);
                e.NomeCli = x.nome_pes;
                e.TotCorrecao = Convert.ToDecimal(x.TotCorrec);
                e.TotGrupo = x.TotParcGrupo_Rec;
                e.TotMulta = Convert.ToDecimal(x.TotMulta);
                e.StatusVen = x.Status_VRec;
                e.PgtoCom = x.ParcType_Rec;
                e.ReajusteEm = Convert.ToDateTime(x.DtCalReaj_Rec);
                e.Quem = x.User_Rec;
                e.TaxaBoletoNConf = Convert.ToDecimal(x.VlTaxaBol_Rec);
                e.Nomefantasia = x.nomeFant_pes;
                e.Recebimento = Convert.ToDateTime(x.Data_Rec);
                e.TipoParc = x.Tipo_Rec;
                e.TaxaBoletoConf = Convert.ToDecimal(x.VlTaxaBolConf_Rec);
                e.VlNConfi = Convert.ToDecimal(x.TotNConf);
                e.CobrarMulta = x.CobrarMulta_Rec;
                e.Vencimento = Convert.ToDateTime(x.DataVenci_Rec);
                e.Obra = x.Obra_Rec;
                e.PrincConf = Convert.ToDecimal(x.ValorConf_Rec);
                e.CorrecaoNConf = Convert.ToDecimal(x.VlCorrecao_Rec);
                e.CobrarJuros = x.CobrarJurosProRata_Rec;
                // Only the exact text "False" maps to "0 - Não". Null, "false", "0" and any other
                // value all map to "1 - Sim".
                e.CobrarJurosProRata1Mes = x.CobrarJurosProRataPrimeiroMes_Rec == "False" ? "0 - Não" : "1 - Sim";
                e.TotPrincipal = Convert.ToDecimal(x.TotPrinc);
                e.AcresNConf = Convert.ToDecimal(x.VlAcres_Rec);
                e.Cobranca = x.StatusCobranca_vrec;
                e.CobrarImposto = x.CobrarImposto_Rec;
                // Like the Convert.ToDecimal calls around it, a null value gives 0.
                e.CorrecaoConf = Convert.ToDecimal(x.VlCorrecaoConf_Rec);
                e.JurosNConf = Convert.ToDecimal(x.VlJurosParc_Rec);
                e.MultaConf = Convert.ToDecimal(x.VlMultaConf_Rec);
                e.TotJurosAtraso = Convert.ToDecimal(x.TotJuros);
                return e;
            }).ToList();
        }

        /// <summary>
        /// Lists payers for filtering. The CPF column is copied into Cnpj as it is, so this field
        /// carries either document type.
        /// </summary>
        public List<T> ConsultarPessoas<T>() where T : class, IFiltroPessoas
        {
            var conta = servico.ConsultarPessoas<DtoPessoas>();

            return conta.Select(x =>
            {
                var e = Activator.CreateInstance<T>();
                e.Codigo = x.Cod_pes;
                e.Descricao = x.Nome_pes;
                e.NomeFantasia = x.NomeFant_pes;
                e.Cnpj = x.Cpf_pes;
                return e;
            }).ToList();
        }

        /// <summary>
        /// Lists invoices with their sale and installment links so the caller can filter received
        /// installments by invoice.
        /// </summary>
        public List<T> ConsultarNotasFiscais<T>() where T : class, IFiltroNotaFiscal
        {
            var conta = servico.ConsultarNotasFiscais<DtoFiltroNotasFiscais>();

            return conta.Select(x =>
            {
                var e = Activator.CreateInstance<T>();
                e.Destinatario = x.CodPes_nf;
                e.NomeDestinatario = x.nome_pes;
                e.NumNota = x.NumNfAux_nf;
                e.Especie = x.Especie_nf;
                e.Tipo = x.Tipo_nf;
                e.Serie = x.Serie_nf;
                e.Controle = x.Num_nf;
                e.Empresa = x.EmpresaNf_Vnv;
                e.Obra = x.ObraVen_Vnv;
                e.Venda = x.NumVen_Vnv;
                e.NumParc_Rpd = x.NumParc_Rpd;
                e.ParcType_Rpd = x.ParcType_Rpd;
                e.NumParcGer_Rpd = x.NumParcGer_Rpd;
                return e;
            }).ToList();
        }

        /// <summary>
        /// Lists installment types as code and description pairs. The code is kept as text.
        /// </summary>
        public List<T> ConsultarTiposParcela<T>() where T : class, IFiltroTiposParcela
        {
            var conta = servico.ConsultarTiposParcelas<DtoFiltroTiposParcela>();

            return conta.Select(x =>
            {
                var e = Activator.CreateInstance<T>();
                e.Codigo = x.Tipo_par;
                e.Descricao = x.Descricao_par;
                return e;
            }).ToList();
        }

    }
    
    /// <summary>
    /// Flat row of one received installment joined with its sale, person, company, site and
    /// payment-condition columns. Numbers and dates are held as strings and converted by the
    /// service. Properties ending in "Conf" hold confirmed amounts, and their counterparts hold
    /// amounts not yet confirmed.
    /// </summary>
    internal class DtoContasRecebidas : IDtoContasRecebidas
    {
        #region Campos

        #region Campos Rodapé

        /// <summary>
        /// Footer totals are carried on each row. The service copies them onto every mapped item.
        /// </summary>
        public string TotConf { get; set; }

        public string TotNConf { get; set; }

        public string ValorParcela { get; set; }

        public string TotPrinc { get; set; }

        public string TotJurParc { get; set; }

        public string TotCorrec { get; set; }
        
        public string TotMulta { get; set; }
        
        public string TotJuros { get; set; }
        
        public string TotDesc { get; set; }
        
        public string TotAcresc { get; set; }
        
        public string TotCorrecaoAtr { get; set; }
        
        public string TotTaxaBol { get; set; }
        
        public string TotDescCusta { get; set; }
        
        public string TotDescImposto { get; set; }

        #endregion
        
        #region Campos Venda

        /// <summary>
        ///     Anexo na tabela de Condição de Venda 
        /// </summary>
        public string JurosEmb { get; set; }

        /// <summary>
        ///     Anexo na tabela de Condição de Venda 
        /// </summary>
        public string AniversarioContr_VRec { get; set; }

        /// <summary>
        ///     Anexo na tabela de Condição de Venda 
        /// </summary>
        public string Anexos { get; set; }

        public string JurContrato_VRec { get; set; }

        /// <summary>
        ///     Espelho na tabela de Venda e Observação
        /// </summary>
        public string Status_VRec { get; set; }

        /// <summary>
        ///     Espelho na tabela de Venda
        /// </summary>
        public string IntExt_VRec { get; set; }

        #endregion

        #region Campos Pessoa

        /// <summary>
        ///     Nome do Cliente
        /// </summary>
        public string nome_pes { get; set; }

        /// <summary>
        ///     Nome fantasia do Cliente
        /// </summary>
        public string nomeFant_pes { get; set; }

        #endregion

        #region Campos de Contas a Receber

        /// <summary>
        ///     Cod da Empresa
        /// </summary>
        public string Empresa_Rec { get; set; }

        /// <summary>
        ///     Tipo da Parcela
        /// </summary>
        public string Tipo_Rec { get; set; }

        /// <summary>
        ///     Desc do tipo de parcela no cadastro de compeonentes
        /// </summary>
        public string Descr_Ctp { get; set; }

        /// <summary>
        ///     Cod da Parcela
        /// </summary>
        public string NumParc_Rec { get; set; }

        /// <summary>
        ///     Data da baixa
        /// </summary>
        public string Data_Rec { get; set; }

        public string ParcType_Rec { get; set; }

        /// <summary>
        ///     Vencimento da Parcela
        /// </summary>
        public string DataVenci_Rec { get; set; }

        /// <summary>
        ///     Status da Parcela
        /// </summary>
        public string Status_Rec { get; set; }

        /// <summary>
        ///     Valor de Desconto adiantado, é descontado do Valor
        /// </summary>
        public string VlrDescAdiant_Rec { get; set; }

        /// <summary>
        ///     Valor Def original
        /// </summary>
        public string Valor_Rec { get; set; }

        /// <summary>
        ///     Valor da parcela confirmada
        /// </summary>
        public string ValorConf_Rec { get; set; }

        /// <summary>
        ///     Valor da Correção Def
        /// </summary>
        public string VlCorrecao_Rec { get; set; }

        /// <summary>
        ///     Valor da Correção Confirmada
        /// </summary>
        public string VlCorrecaoConf_Rec { get; set; }

        /// <summary>
        ///     Valor do Juros, parecendo ser como a propria taxa da Parcela
        /// </summary>
        public string VlJurosParc_Rec { get; set; }

        /// <summary>
        ///     Valor do Juros confirmado, propria taxa da Parcela
        /// </summary>
        public string VlJurosParcConf_Rec { get; set; }

        /// <summary>
        ///     Total Desconto Condicional
        /// </summary>
        public string TotDescCondic { get; set; }

        /// <summary>
        ///     Valor devida de Multa
        /// </summary>
        public string VlMulta_Rec { get; set; }

        /// <summary>
        ///     Valor Confirmada de Multa
        /// </summary>
        public string VlMultaConf_Rec { get; set; }

        /// <summary>
        ///     Valor Devido de Juros
        /// </summary>
        public string VlJuros_Rec { get; set; }

        /// <summary>
        ///     Valor confirmado de Juros
        /// </summary>
        public string VlJurosConf_Rec { get; set; }

        /// <summary>
        ///     Valor Devido de Desconto
        /// </summary>
        public string VlDesconto_Rec { get; set; }

        /// <summary>
        ///     Valor Confirmado de Desconto
        /// </summary>
        public string VlDescontoConf_Rec { get; set; }

        /// <summary>
        ///     Valor Devido de Acréscimo
        /// </summary>
        public string VlAcres_Rec { get; set; }

        /// <summary>
        ///     Valor Confirmado de Acréscimo
        /// </summary>
        public string VlAcresConf_Rec { get; set; }

        /// <summary>
        ///     Campo para referencia de uma Parcela de origem
        /// </summary>
        public int NumReceb_Rec { get; set; }

        /// <summary>
        ///     Parcela de Origem
        /// </summary>
        public string OrigParc_Rec { get; set; }

        /// <summary>
        ///     Login do Usuario que baixou a parcela
        /// </summary>
        public string User_Rec { get; set; }

        /// <summary>
        ///     Porcentagem do Valor e da Parcela
        /// </summary>
        public string PorcentVl_Rec { get; set; }

        /// <summary>
        ///     Venda Referente a Parcela
        /// </summary>
        public string NumVend_Rec { get; set; }

        /// <summary>
        ///     Obra ou Empreendimento ?
        /// </summary>
        public string Obra_Rec { get; set; }

        /// <summary>
        ///     Codigo do cliente que comprou
        /// </summary>
        public string Cliente_Rec { get; set; }

        /// <summary>
        ///     Descrição do Usuario
        /// </summary>
        public string UserDesc_Rec { get; set; }

        /// <summary>
        ///     Total de Parcelas sendo mostrada no Grupo da Parcela
        /// </summary>
        public string TotParc_Rec { get; set; }

        /// <summary>
        ///     Juros da Parcela
        /// </summary>
        public string JurosParc_Rec { get; set; }

        /// <summary>
        ///     Indice de Reajuste
        /// </summary>
        public string IdxReaj_Rec { get; set; }

        /// <summary>
        ///     Valor de Resíduo
        /// </summary>
        public string ValorResiduo_Rec { get; set; }

        /// <summary>
        ///     Grupo de Indice de Reajuste
        /// </summary>
        public string GrupoIdx_Rec { get; set; }

        /// <summary>
        ///     Ultima data do que a Parcela foi Reajustada
        /// </summary>
        public string DtIdxParc_Rec { get; set; }

        public string DtCalReaj_Rec { get; set; }

        /// <summary>
        ///     Tipo da Amortizacao da Parcela
        /// </summary>
        public string AmortParc_Rec { get; set; }

        /// <summary>
        ///     Data da Parcela
        /// </summary>
        public string DtParc_Rec { get; set; }

        /// <summary>
        ///     Data do Juros da Parcela
        /// </summary>
        public string DtJurParc_Rec { get; set; }

        /// <summary>
        ///     Tipo de Pagamento da Parcela
        /// </summary>
        public string ComoParc_Rec { get; set; }

        /// <summary>
        ///     Campo de referencia das Parcelas do grupo de Parcelas
        /// </summary>
        public string NumParcGer_Rec { get; set; }

        public string Cap_Rec { get; set; }

        /// <summary>
        ///     Parte da Parcela somente PAC|PRO|JPE
        /// </summary>
        public string EParte_Rec { get; set; }

        /// <summary>
        ///     Valor de Correção Atrasada
        /// </summary>
        public string VlCorrecaoAtr_Rec { get; set; }

        public string VlCorrecaoAtrConf_Rec { get; set; }

        /// <summary>
        ///     Valor da Taxa de Boleto
        /// </summary>
        public string VlTaxaBol_Rec { get; set; }

        public string BegEndParc_Rec { get; set; }

        /// <summary>
        ///     Valor da Taxa de Boleto Confirmada
        /// </summary>
        public string VlTaxaBolConf_Rec { get; set; }

        /// <summary>
        ///     Anexos da Parcela
        /// </summary>
        public string Anexos_Rec { get; set; }

        /// <summary>
        ///     Campo de filtro por tipo de Parcelas de Custa, usado pelo Cartório
        /// </summary>
        public string OrigemCusta_Rec { get; set; }

        /// <summary>
        ///     Valor do Desconto de Custa
        /// </summary>
        public string ValDescontoCusta_Rec { get; set; }

        /// <summary>
        ///     Valor do Desconto de Custa Confirmado
        /// </summary>
        public string ValDescontoCustaConf_Rec { get; set; }

        /// <summary>
        ///     Se vai ser cobrado Multa ou não
        /// </summary>
        public string CobrarMulta_Rec { get; set; }

        /// <summary>
        ///     Se vai cobrar os Juros de Atraso ou não
        /// </summary>
        public string CobrarJurosAtr_Rec { get; set; }

        /// <summary>
        ///     Se vai Cobrar a Tx de Adm ou não
        /// </summary>
        public string CobrarTxAdm_Rec { get; set; }

        /// <summary>
        ///     Se vai cobrar a Taxa de Imposto
        /// </summary>
        public string CobrarImposto_Rec { get; set; }

        /// <summary>
        ///     Se vai Cobrar a Correção da Parcela
        /// </summary>
        public string CobrarCorrecao_Rec { get; set; }

        /// <summary>
        ///     Se vai ser cobrado Tx do CPMF ou não
        /// </summary>
        public string CobrarCPMF_Rec { get; set; }

        /// <summary>
        ///     Se vai repassar para Locador
        /// </summary>
        public string RepassarLocador_Rec { get; set; }

        /// <summary>
        ///     Valor do Desconto do Imposto
        /// </summary>
        public string ValDescontoImposto_Rec { get; set; }

        /// <summary>
        ///     Valor do Desconto do Imposto Confirmado
        /// </summary>
        public string ValDescontoImpostoConf_Rec { get; set; }

        /// <summary>
        ///     Total das Parcelas no Grupo de Parcelas
        /// </summary>
        public string TotParcGrupo_Rec { get; set; }

        /// <summary>
        ///     Data de cadastro da Parcela
        /// </summary>
        public string DataCad_Rec { get; set; }

        /// <summary>
        ///     Data de referencia do Juros
        /// </summary>
        public string DtJurosComJuros_Rec { get; set; }

        /// <summary>
        ///     Observação da Parcela
        /// </summary>
        public string Obs_Rec { get; set; }

        /// <summary>
        ///     Status da Parcela
        /// </summary>
        public string StatusCobranca_vrec { get; set; }

        #endregion

        #region Campos de Empresa
        
        /// <summary>
        ///     Nome da Empresa
        /// </summary>
        public string Desc_emp { get; set; }
        #endregion

        #region Campos de Obra

        /// <summary>
        ///     Campo para Anexo de Observação na tabela de Obra, Lista de Contrato, Observação, Titulo
        /// </summary>
        public string descr_obr { get; set; }

        #endregion

        /// <summary>
        ///     Data de Referencia da Segunda para o Juros entrar em efeito
        /// </summary>
        public string DataSegJuros_Rec { get; set; }

        /// <summary>
        ///     Porcentagem do Segundo Juros
        /// </summary>
        public string PorcSegJuros_Rec { get; set; }

        /// <summary>
        ///     Quantidade de Dias para cobrar multa de atraso na parcela
        /// </summary>
        public string CarenciaAtraso_Rec { get; set; }

        /// <summary>
        ///     Quantidade de Dias de Carencia para cobrar a correção de atrasando na parcela
        /// </summary>
        public string CarenciaAtrasoCorrecao_Rec { get; set; }

        /// <summary>
        ///     Pergunta se vai Cobrar o Juros por Pro-Rata
        /// </summary>
        public string CobrarJurosProRata_Rec { get; set; }
        
        /// <summary>
        ///     Anexo na tabela de Venda no campo Apólice Seguro
        /// </summary>
        public string TipoSeguro_Rec { get; set; }

        /// <summary>
        ///     Pergunta se vai ser cobrado Juros Pro-Rata no primeiro mês
        /// </summary>
        public string CobrarJurosProRataPrimeiroMes_Rec { get; set; }

        /// <summary>
        ///     Valor do Desconto Condicional
        /// </summary>
        public string ValDescontoCondicional_Rec { get; set; }

        /// <summary>
        ///     Valor do Desconto Condicional Confirmado
        /// </summary>
        public string ValDescontoCondicionalConf_Rec { get; set; }

        /// <summary>
        ///     Data de Competencia da Parcela
        /// </summary>
        public string DataIniPeriodoAluguel_Rec { get; set; }

        /// <summary>
        ///     Anexo na tabela de Venda na referencia do Tipo de Venda
        /// </summary>
        public string TipoVenda_VRec { get; set; }

        /// <summary>
        ///     Padrão de Cobrança
        /// </summary>
        public string NumPcb_Rec { get; set; }

        /// <summary>
        ///     Descrição do Padrão de Cobrança
        /// </summary>
        public string Descr_pcb { get; set; }

        /// <summary>
        ///     Codigo da Condição de Pagamento
        /// </summary>
        public string Cod_tv { get; set; }

        /// <summary>
        ///     Descrição da Condição de Pagamento
        /// </summary>
        public string Descr_tv { get; set; }

        /// <summary>
        ///     Frequencia da Condição de Pagamento
        /// </summary>
        public string Freq_tv { get; set; }

        /// <summary>
        ///     Dia Fixo da Condição de Pagamento
        /// </summary>
        public string Fixo_tv { get; set; }

        /// <summary>
        ///     Dia da Condição de Pagamento
        /// </summary>
        public string Dia_tv { get; set; }

        /// <summary>
        ///     Intervalo da Condição de Pagamento
        /// </summary>
        public string Interv_tv { get; set; }

        /// <summary>
        ///     Tipo de Intervalo da Condição de Pagamento
        /// </summary>
        public string TipoInt_tv { get; set; }

        /// <summary>
        ///     Tipo de Contagem da Condição de Pagamento
        /// </summary>
        public string TipoCont_tv { get; set; }

        /// <summary>
        ///     Data de Referencia para os Prox Vencimentos da Condição de Pagamento
        /// </summary>
        public string Inicio_tv { get; set; }

        /// <summary>
        ///     Validar dias uteis da Condição de Pagamento
        /// </summary>
        public string Util_tv { get; set; }

        /// <summary>
        ///     Validar dias na data que esta Ativo ou Inativo da Condição de Pagamento
        /// </summary>
        public string AtInat_tv { get; set; }

        /// <summary>
        ///     Anexo na tabela da Condição de Pagamento
        /// </summary>
        public string Anexos_Tv { get; set; }


        /// <summary>
        ///     Validar se o dias se esta dentro do critério de Dias Uteis
        /// </summary>
        public string AntProrr_tv { get; set; }

        /// <summary>
        ///     Validar se existe feriado na Obra, pela tabela Contas a Receber
        /// </summary>
        public string ValidaFeriado_Obr { get; set; }

        /// <summary>
        ///     Tipo de Indice de Reajuste
        /// </summary>
        public string Tipo_idx { get; set; }

        /// <summary>
        ///     Verificar se o parcelamento esta preenchido ou não
        /// </summary>
        public string Empresa_vvc { get; set; }

        /// <summary>
        ///     Verificar se o parcelamento esta preenchido ou não
        /// </summary>
        public string Obra_vvc { get; set; }

        /// <summary>
        ///     Verificar se o parcelamento esta preenchido ou não
        /// </summary>
        public string NumVend_vvc { get; set; }

        /// <summary>
        ///     Tipo da porcentagem do desconto em Cond.Pgto
        /// </summary>
        public string TipoValor_dcv { get; set; }

        /// <summary>
        ///     Valor do Desconto em Cond.Pgto
        /// </summary>
        public string Valor_dcv { get; set; }

        /// <summary>
        ///     Referencia se observará permanência do vencimento ou a data de repasse
        /// </summary>
        public string ReferenciaDataLimite_dcv { get; set; }

        /// <summary>
        ///     Dia de vencimento do desconto
        /// </summary>
        public string Dia_dcv { get; set; }

        /// <summary>
        ///     Verificar se pode enviar Boleto via Correio
        /// </summary>
        public string RecebeBoletoCorreio_pven { get; set; }

        /// <summary>
        ///     Verificar se pode enviar Boleto via E-Mail
        /// </summary>
        public string RecebeBoletoEmail_pven { get; set; }  

        /// <summary>
        ///     Verificar se esta preenchido o Padrão de Cobrança Avulsa
        /// </summary>
        public string NumPcbAvulso_obr { get; set; }

        /// <summary>
        ///     Descrição do Padrão de cobrança Avulso
        /// </summary>
        public string DescrPcbAvulso { get; set; }

        #endregion
    }

    /// <summary>
    /// Sale header data typed with native numbers and dates. Cancellation and assignment dates are
    /// nullable because a sale may have neither.
    /// </summary>
    internal class DtoDadosVenda : IDtoDadosVenda
    {
        public int Num_Vrec { get; set; }

        public string Obra_VRec { get; set; }

        public int Contrato_VRec { get; set; }

        public DateTime Data_VRec { get; set; }

        public int Cliente_VRec { get; set; }

        public string  nome_pes { get; set; }

        public int Vendedor_VRec { get; set; }
        
        public string nome_pes1 { get; set; }

        public decimal ValorTot_VRec { get; set; }       

        public double Multa_VRec { get; set; }       

        public double Juros_VRec { get; set; }

        public int CorrecaoAtr_VRec { get; set; }

        public DateTime? DataCancel_Vrec { get; set; }

        public DateTime? DataCessao_Vrec { get; set; }       

        public byte AniversarioContr_Vrec { get; set; }

        public int CobrarTaxaBol_Vrec { get; set; }
    }

    internal class DtoFiltroTiposParcela : IDtoFiltroTiposParcela
    {
        public string Tipo_par { get; set; }

        public string Descricao_par { get; set; }
    }

    internal class DtoItensVenda : IDtoItensVenda
    {
        /// <summary>
        ///     Codigo do Produto
        /// </summary>
        public int CodProd { get; set; }

        /// <summary>
        ///     Nome do Produto
        /// </summary>
        public string Produto { get; set; }

        /// <summary>
        ///     Pessoa que esta Vendendo
        /// </summary>
        public int Person { get; set; }

        /// <summary>
        ///     Matricula do Produto
        /// </summary>
        public string Identificador { get; set; }

        /// <summary>
        ///     Preço do Produto
        /// </summary>
        public decimal PrecoUnit { get; set; }

        /// <summary>
        ///     Quantidade de itens
        /// </summary>
        public double Qtde { get; set; }

        /// <summary>
        ///     Porcentagem de Comissão do Produto
        /// </summary>
        public double PorcComissao { get; set; }

        /// <summary>
        ///     Entrega das chaves
        /// </summary>
        public string DtEntregaChaves { get; set; }

        /// <summary>
        ///     Referencia do contrato
        /// </summary>
        public int Contrato { get; set; }

        /// <summary>
        ///     Comprador
        /// </summary>
        public int CodCli { get; set; }

        /// <summary>
        ///     Nome do Comprador
        /// </summary>
        public string Nome { get; set; }

        /// <summary>
        ///     Valor total da Venda
        /// </summary>
        public decimal VlrVenda { get; set; }

        /// <summary>
        ///     Data da Venda
        /// </summary>
        public DateTime DtVenda { get; set; }

        /// <summary>
        ///     Codigo da Obra
        /// </summary>
        public string Obra { get; set; }

        /// <summary>
        ///     Codigo da Venda
        /// </summary>
        public int Venda { get; set; }

        /// <summary>
        ///     Codigo da Empresa
        /// </summary>
        public int Empresa { get; set; }
    }

    /// <summary>
    /// Members are virtual, so a mapping layer can subclass them.
    /// </summary>
    internal class DtoFiltroNotasFiscais : IDtoFiltroNotasFiscais
    {
        public virtual int CodPes_nf { get; set; }

        public virtual string nome_pes { get; set; }

        public virtual string NumNfAux_nf { get; set; }

        public virtual string Especie_nf { get; set; }

        public virtual int Tipo_nf { get; set; }

        public virtual string Serie_nf { get; set; }

        public virtual int Num_nf { get; set; }

        public virtual string EmpresaNf_Vnv { get; set; }

        public virtual string ObraVen_Vnv { get; set; }

        public virtual string NumVen_Vnv { get; set; }

        public virtual int NumParc_Rpd { get; set; }

        public virtual string ParcType_Rpd { get; set; }

        public virtual int NumParcGer_Rpd { get; set; }
    }

    internal class DtoPessoas : IDtoFiltroPessoas
    {
        public virtual int Cod_pes { get; set; }

        public virtual string Nome_pes { get; set; }

        public virtual string NomeFant_pes { get; set; }

        public virtual string Cpf_pes { get; set; }
    }
}
