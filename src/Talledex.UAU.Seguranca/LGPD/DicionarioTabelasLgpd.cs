/*
 * Maps each LGPD-relevant table to a TabelaLgpd descriptor. Each descriptor holds the kind of
 * person the table belongs to (Pessoa or Prospect), the array of column names treated as personal
 * data, and one extra column name, such as "Cod_pes", that is not in that array. A descriptor is
 * built only when its public Tabela property is first read, and it is then cached in a private
 * backing field, so later reads return the same object. PropriedadesLGPD and TabelasDaLGPD find
 * the tables by reflection over property names, so a new table is listed only if its public
 * property name starts with "Tabela".
 */
using Talledex.UAU.Seguranca.LGPD.Interfaces;
using Talledex.UAU.Repositorio;
using System.Linq;
using System.Reflection;
using static Talledex.UAU.Seguranca.LGPD.LGPDClassificacaoPessoas;

namespace Talledex.UAU.Seguranca.LGPD
{
    #region NotOptimalDicionarioLgpd
    /// <summary>
    /// A fresh instance holds only null backing fields. Nothing is built until a Tabela property is
    /// read.
    /// </summary>
    internal class DicionarioTabelasLgpd
    {
        /// <summary>
        /// Backing fields for the lazy Tabela properties, each null until its property is first
        /// read. They are private fields, not properties, so the reflection in PropriedadesLGPD
        /// never lists them.
        /// </summary>
        private TabelaLgpd<Pessoas, PessoasInfo> TabelaPessoasValue;
        private TabelaLgpd<PesEndereco, PesEnderecoInfo> TabelaPesEnderecoValue;
        private TabelaLgpd<PesTel, PesTelInfo> TabelaPesTelValue;
        private TabelaLgpd<PesFis, PesFisInfo> TabelaPesFisValue;
        private TabelaLgpd<PessoasDoc, PessoasDocInfo> TabelaPessoasDocValue;
        private TabelaLgpd<PesBanco, PesBancoInfo> TabelaPesBancoValue;
        private TabelaLgpd<PesBem, PesBemInfo> TabelaPesBemValue;
        private TabelaLgpd<PesJur, PesJurInfo> TabelaPesJurValue;
        private TabelaLgpd<PessoasRNE, PessoasRNEInfo> TabelaPessoasRNEValue;
        private TabelaLgpd<PesFisDeficiencia, PesFisDeficienciaInfo> TabelaPesFisDeficienciaValue;
        private TabelaLgpd<Dependente, DependenteInfo> TabelaDependenteValue;
        private TabelaLgpd<Prospect, ProspectInfo> TabelaProspectValue;
        private TabelaLgpd<ProspectDependente, ProspectDependenteInfo> TabelaProspectDependenteValue;
        private TabelaLgpd<ProspectDoc, ProspectDocInfo> TabelaProspectDocValue;
        private TabelaLgpd<ProspectEndereco, ProspectEnderecoInfo> TabelaProspectEnderecoValue;
        private TabelaLgpd<ProspectFis, ProspectFisInfo> TabelaProspectFisValue;
        private TabelaLgpd<ProspectTel, ProspectTelInfo> TabelaProspectTelValue;

        /// <summary>
        /// Builds nothing up front. Every table descriptor is created on demand by its property
        /// getter.
        /// </summary>
        public DicionarioTabelasLgpd()
        {

        }

        /// <summary>
        /// Returns table names by cutting the six-character "Tabela" prefix from each name found by
        /// PropriedadesLGPD. For example, "TabelaPesTel" becomes "PesTel" and
        /// "TabelaProspectDependente" becomes "ProspectDependente". The cut is safe because the
        /// case-insensitive filter only admits names that start with those six letters.
        /// </summary>
        public string[] TabelasDaLGPD()
        {
            return  PropriedadesLGPD().Select(x => x.Substring("tabela".Length)).ToArray();
        }

        /// <summary>
        /// Lists the names of public properties whose name starts with "tabela" in any letter case,
        /// which here are the 17 ITabelaLgpd properties. Only names are read, so no getter runs and
        /// no descriptor is built. Reflection does not promise a fixed property order, so the order
        /// of the returned array should not be relied on.
        /// </summary>
        public string[] PropriedadesLGPD()
        {
            return GetType().GetProperties().Where(x => x.Name.ToLower().StartsWith("tabela")).Select(x => x.Name).ToArray();      
        }

        /// <summary>
        /// The first read builds the Pessoas descriptor from TipoPersonagem.Pessoa, the
        /// ColunasPessoas list and "Cod_pes", and stores it in TabelaPessoasValue. The ?? then
        /// returns the stored object on every later read. The Pes*, PessoasDoc, PessoasRNE and
        /// Dependente properties follow the same pattern with their own column list and extra
        /// column.
        /// </summary>
        public ITabelaLgpd TabelaPessoas => TabelaPessoasValue ?? (TabelaPessoasValue = new TabelaLgpd<Pessoas, PessoasInfo>(TipoPersonagem.Pessoa,
                    ColunasPessoas(),  
                    "Cod_pes"
         ));

        /// <summary>
        /// The Pessoa address table carries 13 columns. The prospect address table reuses the first
        /// nine names in the same order, with "NumPpt_pend" as its extra column.
        /// </summary>
        public ITabelaLgpd TabelaPesEndereco => TabelaPesEnderecoValue ?? (TabelaPesEnderecoValue = new TabelaLgpd<PesEndereco, PesEnderecoInfo>(TipoPersonagem.Pessoa,                 
                    ColunasPesEndereco(),       
                    "CodPes_pend"
         ));

        public ITabelaLgpd TabelaPesTel => TabelaPesTelValue ?? (TabelaPesTelValue = new TabelaLgpd<PesTel, PesTelInfo>(TipoPersonagem.Pessoa,
                 
                    ColunasPesTel(),              
                    "Pes_tel"
         ));

        public ITabelaLgpd TabelaPesFis => TabelaPesFisValue ?? (TabelaPesFisValue = new TabelaLgpd<PesFis, PesFisInfo>(TipoPersonagem.Pessoa,
                    ColunasPesFis(),
                   "Cod_pf"
         )); 

        public ITabelaLgpd TabelaPessoasDoc => TabelaPessoasDocValue ?? (TabelaPessoasDocValue = new TabelaLgpd<PessoasDoc, PessoasDocInfo>(TipoPersonagem.Pessoa,
                   
                    ColunasPessoasDoc(),
                    "CodPes_Doc"
         ));

        public ITabelaLgpd TabelaPesBanco => TabelaPesBancoValue ?? (TabelaPesBancoValue = new TabelaLgpd<PesBanco, PesBancoInfo>(TipoPersonagem.Pessoa,
                    ColunasPesBanco(),
                   "Pes_pcb"
         ));

        public ITabelaLgpd TabelaPesBem => TabelaPesBemValue ?? (TabelaPesBemValue = new TabelaLgpd<PesBem,PesBemInfo>(TipoPersonagem.Pessoa,
 
                 ColunasPesBem(),
                 "Cod_pb"
        ));

        public ITabelaLgpd TabelaPesJur => TabelaPesJurValue ?? (TabelaPesJurValue = new TabelaLgpd<PesJur,PesJurInfo>(TipoPersonagem.Pessoa,
                
                 ColunasPesJur(),
                 "Cod_pj"
        ));

        public ITabelaLgpd TabelaPessoasRNE => TabelaPessoasRNEValue ?? (TabelaPessoasRNEValue = new TabelaLgpd<PessoasRNE, PessoasRNEInfo>(TipoPersonagem.Pessoa,
                 ColunasPessoasRNE(),  
                 "CodPes_Rne"
          ));

        public ITabelaLgpd TabelaPesFisDeficiencia => TabelaPesFisDeficienciaValue ?? (TabelaPesFisDeficienciaValue = new TabelaLgpd<PesFisDeficiencia,PesFisDeficienciaInfo>(TipoPersonagem.Pessoa,
                
                ColunasPesFisDeficiencia(),
                "Codigo_PesDef"
        ));



        /// <summary>
        /// Dependente is grouped with the Pessoa tables: it passes TipoPersonagem.Pessoa and uses
        /// "CodFunc_Dep" as its extra column.
        /// </summary>
        public ITabelaLgpd TabelaDependente => TabelaDependenteValue ?? (TabelaDependenteValue = new TabelaLgpd<Dependente, DependenteInfo>(TipoPersonagem.Pessoa,
                
                 ColunasDependente(),
                 "CodFunc_Dep"              
        ));

        /// <summary>
        /// Each Colunas method returns a new array on every call. Because the getters cache their
        /// descriptor, each list is normally built once per dictionary instance.
        /// </summary>
        private string[] ColunasDependente() => new string[] {"DataCasam_Dep",
                   "CartorioNasc_Dep",
                   "TermoNasc_Dep",
                   "LivroNasc_Dep",
                   "FolhaNasc_Dep",
                   "DataCertidao_Dep",
                   "DataBaixa_Dep",
                   "DepIrrf_Dep",
                   "DepSalFam_Dep",
                   "Situacao_Dep",
                   "Permanente_Dep",
                   "Universitario_Dep",
                   "DataInicio_Dep",
                   "DataCancelamento_Dep",
                   "Percentual_Dep",
                   "Valor_Dep",
                   "DtInicioPens_Dep",
                   "DtTerminoPens_Dep" };


        private string[] ColunasPesFisDeficiencia() => new string[]{
                "Fisica_PesDef",
                "Auditiva_PesDef",
                "Visual_PesDef",
                "Mental_PesDef",
                "Intelectual_PesDef",
                "Reabilitado_PesDef",
                "Observacao_PesDef"};

        private string[] ColunasPessoasRNE() => new string[] {
                "RegEstrangeiro_Rne",
                "OrgaoEmissor_Rne",
                "DataExpedicao_Rne",
                "DataChegadaEstrangeiro_Rne",
                "DataNaturEstrangeiro_Rne",
                "PortariaNaturalizacao_Rne",
                "CasadoBrasileiro_Rne",
                "FilhoBrasileiro_Rne",
                "CondIngImigrante_Rne",
                "NacaoOrigem_Rne",
                "NumCid_Rne"
        };

        private string[] ColunasPesJur() => new string[] {
                    "Contato_pj", "Contato2_pj", "InsSuframa_pj",
                    "Natureza_pj",
                    "OptanteSimples_pj",
                    "ANS_pj"
        };

        private string[] ColunasPesBem() => new string[] {
                   "Descr_pb", "Valor_pb"
        };
        private string[] ColunasPesBanco() => new string[] {
                  "Banco_pcb", "Agencia_pcb", "Conta_pcb", "NomeAg_pcb" };

        private string[] ColunasPessoasDoc() => new string[] {
                    "Registro_Doc",
                    "OrgaoEmissor_Doc",
                    "CodNacao_Doc",
                    "UF_Doc",
                    "DataEmissao_Doc",
                    "DataValidade_Doc",
                    "ZonaEleit_Doc",
                    "Secao_Doc",
                    "TipoEntClasse_Doc",
                     "SeqConselho_Doc"};

        /// <summary>
        /// This is the largest list, with 30 columns. The extra column "Cod_pf" is passed
        /// separately by TabelaPesFis and is not part of it.
        /// </summary>
        private string[] ColunasPesFis() => new string[] {
                   "Lotacao_pf",
                    "Cargo_pf",
                    "Dtadm_pf",
                    "Corresp_pf",
                    "Estciv_pf",
                    "Doc_pf",
                    "Tdoc_pf",
                    "Dtdoc_pf",
                    "Sexo_pf",
                    "Nacion_pf",
                    "Pai_pf",
                    "Dtpai_pf",
                    "Mae_pf",
                    "Dtmae_pf",
                    "Naturalid_pf",
                    "CodNacao_pf",
                    "CodGrau_pf",
                    "CodRaca_pf",
                    "CodSMil_pf",
                    "UfNasc_pf",
                    "CidadeNat_pf",
                    "RegCasamento_pf",
                    "Cdi_pf" ,
                    "NumPro_pf",
                    "UniaoEstavel_pf",
                    "DetalhaNacao_pf",
                    "CodNacaoOrigem_pf",
                    "CodMunicNasc_pf",
                    "IndicativoFiscal_pf",
                    "FormaTributacao_pf"
                    };

        private string[] ColunasPesTel() => new string[] { "Fone_tel", "Ddd_tel", "Ram_tel"};

        private string[] ColunasPesEndereco() => new string[] {
                        "Endereco_pend",
                        "Bairro_pend",
                        "Cidade_pend",
                        "UF_pend",
                        "CEP_pend",
                        "NumEnd_pend",
                        "ComplEndereco_pend",
                        "ReferEnd_pend",
                        "Proprio_pend",
                        "NumCid_pend",
                        "NumBrr_pend",
                        "NumLogr_pend",
                        "NomeEmp_pend"
                        };
        private string[] ColunasPessoas() => new string[] {
                "Nome_pes",
                "Cpf_pes",
                "Dtnasc_pes",
                "Tratamento_pes",
                "Email_pes",
                "EndWWW_pes",
                "Matricula_Pes",
                "NomeFant_Pes",
                "InscrMunic_pes",
                "Inscrest_pes",
                "CNAE_pes",
                "CEI_Pes"

            };
        #region Tabelas Prospects

        /// <summary>
        /// The prospect tables mirror the Pessoa ones but pass TipoPersonagem.Prospect, and they
        /// use their own extra columns (Num_ppt, NumPpt_*, NumProsp_ptl). Their property names
        /// still start with "Tabela", so PropriedadesLGPD lists them together with the rest.
        /// </summary>
        public ITabelaLgpd TabelaProspect => TabelaProspectValue ?? (TabelaProspectValue = new TabelaLgpd<Prospect, ProspectInfo>(TipoPersonagem.Prospect, ColunasProspect(),
            "Num_ppt"
         ));

        public ITabelaLgpd TabelaProspectDependente => TabelaProspectDependenteValue ?? (TabelaProspectDependenteValue = new TabelaLgpd<ProspectDependente, ProspectDependenteInfo>(TipoPersonagem.Prospect, ColunasProspectDependente(),
            "NumPpt_Pdep"
         ));

        public ITabelaLgpd TabelaProspectDoc => TabelaProspectDocValue ?? (TabelaProspectDocValue = new TabelaLgpd<ProspectDoc, ProspectDocInfo>(TipoPersonagem.Prospect, ColunasProspectDoc(),
            "NumPpt_ppd"
          ));
        public ITabelaLgpd TabelaProspectEndereco => TabelaProspectEnderecoValue ?? (TabelaProspectEnderecoValue = new TabelaLgpd<ProspectEndereco, ProspectEnderecoInfo>(TipoPersonagem.Prospect, ColunasProspectEndereco(),
            "NumPpt_pend"
        ));
        public ITabelaLgpd TabelaProspectFis => TabelaProspectFisValue ?? (TabelaProspectFisValue = new TabelaLgpd<ProspectFis, ProspectFisInfo>(TipoPersonagem.Prospect, ColunasProspectFis(),
             "NumPpt_ppf"
         ));

        public ITabelaLgpd TabelaProspectTel => TabelaProspectTelValue ?? (TabelaProspectTelValue = new TabelaLgpd<ProspectTel, ProspectTelInfo>(TipoPersonagem.Prospect,
            ColunasProspectTel(),
             "NumProsp_ptl"
        ));

        /// <summary>
        /// Prospect phone column names differ from the Pessoa ones: "DDD_ptl" and "Ramal_ptl" here
        /// versus "Ddd_tel" and "Ram_tel". Names are plain strings, so a misspelling is not caught
        /// at compile time.
        /// </summary>
        private string[] ColunasProspectTel() => new string[] { "Fone_ptl", "DDD_ptl", "Ramal_ptl" };

        private string[] ColunasProspectFis() => new string[] {
                "Sexo_ppf",
                "EstCiv_ppf",
                "RegCasamento_ppf",
                "Mae_ppf",
                "Pai_ppf", 
                "NumPro_ppf",
                "Renda_ppf",
                "Cargo_ppf",
                "CodigoNacao_ppf",
                "RefPessoal1_ppf" ,
                "RefPessoal1DDD_ppf",
                "RefPessoal1Fone_ppf",
                "RefPessoal2_ppf" ,
                "RefPessoal2DDD_ppf",
                "RefPessoal2Fone_ppf" ,
                "UniaoEstavel_ppf"
                };

        private string[] ColunasProspectEndereco() => new string[] {
                "Endereco_pend",
                "Bairro_pend",
                "Cidade_pend",
                "UF_pend",
                "CEP_pend",
                "NumEnd_pend" ,
                "ComplEndereco_pend" ,
                "ReferEnd_pend",
                "Proprio_pend"
        };

        private string[] ColunasProspectDoc() => new string[] {
                "Registro_ppd",
                "OrgaoEmissor_ppd",
                "CodNacao_ppd",
                "UfDoc_ppd",
                "DataDoc_ppd",
                "DataValidade_ppd"
        };

        private string[] ColunasProspectDependente() => new string[] { "DataCasam_Pdep", "Cartorio_Pdep" };

        /// <summary>
        /// Master prospect list, paired with TabelaProspect and its "Num_ppt" column.
        /// </summary>
        private string[] ColunasProspect() => new string[] {
                "Nome_ppt",
                "CPF_ppt",
                "DataNasc_ppt",
                "Email_ppt",
                "Contato_ppt"

            };
        #endregion 
    }
    #endregion
}
