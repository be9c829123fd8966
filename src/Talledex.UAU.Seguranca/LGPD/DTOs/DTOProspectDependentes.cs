/*
 * Holds one dependent of a prospect, where the dependent is itself a prospect. Setting
 * NumPptDep_Pdep loads that prospect through DicionarioTabelasLgpd and copies its name, CPF,
 * dates, type and e-mail into this object. Setting NumGPar_Pdep looks up the kinship degree to
 * fill Descricao_Pdep. Both setters read from the repository each time they run.
 */
using System;

using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOProspectDependentes
    {
        public int NumPpt_Pdep { get; set; }
        private int NumPptDep_PdepValue {get; set;}
        public int NumPptDep_Pdep
        {
            get
            {
                return this.NumPptDep_PdepValue;
            }
            // The six copied properties are overwritten from the loaded prospect, so any value
            // given to them before this number is set is lost.
            set
            {
                this.NumPptDep_PdepValue = value;
                var tabelas = new DicionarioTabelasLgpd();
                tabelas.TabelaProspect.CarregarRepositorio(this.NumPptDep_PdepValue);
                var dto = tabelas.TabelaProspect.Persistencia.GetToItem<DTOProspectDependentes>();
                this.Nome_ppt = dto.Nome_ppt;
                this.CPF_ppt = dto.CPF_ppt;
                this.DataNasc_ppt = dto.DataNasc_ppt;
                this.DataCad_ppt = dto.DataCad_ppt;
                this.Tipo_ppt = dto.Tipo_ppt;
                this.Email_ppt = dto.Email_ppt;                
            }
        }
        
        public string Nome_ppt { get; set; }
        public string CPF_ppt { get; set; }
        public DateTime DataNasc_ppt { get; set; }
        public DateTime DataCad_ppt { get; set; }
        public int Tipo_ppt { get; set; }
        public string Email_ppt { get; set; }

        public DateTime? DataCasam_Pdep { get; set; }
        public string Cartorio_Pdep { get; set; }
        public string UsrCad_Pdep { get; set; }

        private byte NumGPar_PdepValue;
        public byte NumGPar_Pdep {
            get
            {
                return this.NumGPar_PdepValue;
            }
            // GrauParentesco is disposed after the lookup; if no degree matches the code,
            // Descricao_Pdep keeps its previous value.
            set
            {
                this.NumGPar_PdepValue = value;
                using (var grau = new GrauParentesco())
                {
                    grau.LoadByPrimaryKey(value);
                    if (grau.RowCount > 0)
                    {
                        this.Descricao_Pdep = grau.GetInfoData().Descricao_Gpar;
                    }
                }                
            }
        }
        public string Descricao_Pdep { get; set; }

        public DateTime? DataCad_Pdep { get; set; }
    }
}
