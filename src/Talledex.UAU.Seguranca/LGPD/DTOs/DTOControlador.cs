/*
 * Describes a company acting as data controller, with its registration, address and contact
 * fields. Setting Codigo_emp looks up the EmpResponsavel row for that company flagged by
 * EncarregadoLgpd_epr and assigns its person code to CodPes_epr. The CodPes_epr setter in turn
 * loads that person from Pessoas and fills Nome_pes and Cpf_pes. One assignment to Codigo_emp can
 * therefore trigger two chained database reads.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOControlador
    {
        private int Codigo_empValue { get; set; }
        public int Codigo_emp
        {
            get { return Codigo_empValue; }
            set
            {
                Codigo_empValue = value;
                // A zero or negative code skips the lookup, so CodPes_epr and the person fields
                // keep whatever they held before.
                if (value > 0)
                {
                    var tabela = new EmpResponsavel();
                    tabela.Where.Empresa_epr.Value = value;
                    tabela.Where.EncarregadoLgpd_epr.Value = true;
                    tabela.Query.Load();
                    // With no matching row, CodPes_epr is left as it was.
                    if (tabela.RowCount > 0)
                    {
                        CodPes_epr = tabela.CodPes_epr;
                    }
                }
            }
        }

        public string Desc_emp { get; set; }

        public string CGC_emp { get; set; }

        public string IE_emp { get; set; }

        public string InscrMunic_emp { get; set; }

        public string Endereco_emp { get; set; }

        public string NumEnd_emp { get; set; }

        public string Setor_emp { get; set; }

        public string Cidade_emp { get; set; }

        public string UF_emp { get; set; }

        public string CEP_emp { get; set; }

        public string email_emp { get; set; }

        public string DDDFone_Emp { get; set; }

        public string DDDFax_Emp { get; set; }

        public string Fone_emp { get; set; }

        public string Fax_emp { get; set; }

        private int CodPes_eprValue { get; set; }
        public int CodPes_epr
        {
            get { return CodPes_eprValue; }
            set
            {
                CodPes_eprValue = value;
                // A non-positive code, or one with no Pessoas row, leaves Nome_pes and Cpf_pes
                // unchanged. Both stay publicly settable, so a later direct assignment replaces
                // the loaded values.
                if (value > 0)
                {
                    var tabela = new Pessoas();
                    tabela.LoadByPrimaryKey(value);
                    if (tabela.RowCount > 0)
                    {
                        Nome_pes = tabela.Nome_pes;
                        Cpf_pes = tabela.Cpf_pes;
                    }
                }
            }
        }

        public string Nome_pes { get; set; }

        public string Cpf_pes { get; set; }
    }
}
