/*
 * Carries one dependant of a person: identity fields copied from the dependant's own person
 * record, plus birth registration, tax and family-allowance flags, status and alimony data.
 * Setting CodDepCad_Dep loads that person through DicionarioTabelasLgpd and overwrites the seven
 * person fields. Setting NumGPar_Dep looks up the kinship description. Values attributes pair each
 * stored code with the label shown for it.
 */
using System;
using Talledex.UAU.Repositorio;
using UAU.Common;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTODependentes
    {
        private int CodDepCad_DepValue;

        public int CodDepCad_Dep
        {
            get { return CodDepCad_DepValue; }
            set
            {
                // The code is stored before the lookup, and the lookup runs for every value, zero
                // included. The seven person fields are then overwritten from the loaded item, so
                // anything assigned to them earlier is lost.
                CodDepCad_DepValue = value;
                var dic = new DicionarioTabelasLgpd();
                dic.TabelaPessoas.CarregarRepositorio(CodDepCad_DepValue);
                // The loaded row is read back as a DTODependentes, and only its person fields are
                // copied across.
                var ent = dic.TabelaPessoas.Persistencia.GetToItem<DTODependentes>();
                Nome_pes = ent.Nome_pes;
                Cpf_pes = ent.Cpf_pes;
                Dtnasc_pes = ent.Dtnasc_pes;
                Tratamento_pes = ent.Tratamento_pes;
                Email_pes = ent.Email_pes;
                EndWWW_pes = ent.EndWWW_pes;
                Matricula_Pes = ent.Matricula_Pes;
            }
        }

        #region sql.Dependes.Pessoa
        public string Nome_pes { get; set; }

        public string Cpf_pes { get; set; }

        public DateTime Dtnasc_pes { get; set; }

        public string Tratamento_pes { get; set; }

        public string Email_pes { get; set; }

        public string EndWWW_pes { get; set; }

        public string Matricula_Pes { get; set; }
        #endregion

        public DateTime DataCasam_Dep { get; set; }

        public string CartorioNasc_Dep { get; set; }

        public string TermoNasc_Dep { get; set; }

        public string LivroNasc_Dep { get; set; }

        public string FolhaNasc_Dep { get; set; }

        public DateTime DataCertidao_Dep { get; set; }

        public string DataBaixa_Dep { get; set; }

        /// <summary>
        /// Nullable, so an unset flag can be told apart from 0, which here means yes.
        /// </summary>
        [Values(0, "0 - Sim")]
        [Values(1, "1 - Não")]
        public byte? DepIrrf_Dep { get; set; }

        [Values(0, "0 - Sim")]
        [Values(1, "1 - Não")]
        public byte? DepSalFam_Dep { get; set; }

        private byte NumGPar_DepValue;
        public byte NumGPar_Dep
        {
            get { return NumGPar_DepValue; }
            set
            {
                NumGPar_DepValue = value;
                // Cleared first, so a code with no GrauParentesco row leaves an empty description
                // rather than the previous one. For example, switching from a found code to an
                // unknown one yields an empty string. The repository is disposed after the read.
                Descricao_Gpar = string.Empty;
                using (var dep = new GrauParentesco())
                {
                    dep.LoadByPrimaryKey(value);
                    if (dep.RowCount > 0)
                    {
                        Descricao_Gpar = dep.GetInfoData().Descricao_Gpar;
                    }
                }
            }
        }
        public string Descricao_Gpar { get; set; }

        [Values(false, "0 - Não")]
        [Values(true, "1 - Sim")]
        public bool Invalido_Dep { get; set; }

        /// <summary>
        /// Status 2 marks a dependant who reached legal age, which is kept apart from cancellation
        /// (1).
        /// </summary>
        [Values(0, "0 - Ativo")]
        [Values(1, "1 - Cancelado")]
        [Values(2, "2 - Atingiu maioridade")]
        public byte Situacao_Dep { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public byte Permanente_Dep { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public byte Universitario_Dep { get; set; }

        public DateTime DataInicio_Dep { get; set; }

        public DateTime DataCancelamento_Dep { get; set; }

        [Values(false, "0 - Não")]
        [Values(true, "1 - Sim")]
        public bool PensaoAlim_Dep { get; set; }

        public string Percentual_Dep { get; set; }

        public decimal Valor_Dep { get; set; }

        public DateTime DtInicioPens_Dep { get; set; }

        public DateTime DtTerminoPens_Dep { get; set; }
    }
}
