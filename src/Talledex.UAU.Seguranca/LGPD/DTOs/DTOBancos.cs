/*
 * Holds one bank account of a person. Setting Banco_pcb queries the Bancos repository and fills
 * the read-only Nome_banco, so every assignment costs a database read.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOBancos
    {
        private int Banco_pcbValue;
        public int Banco_pcb
        {
            get { return Banco_pcbValue; }
            set
            {
                Banco_pcbValue = value;
                var rep = new Bancos();
                rep.Where.Numero_banco.Value = value;
                rep.Query.Load();
                // With value 7 and a matching row named N, Nome_banco becomes "7 - N"; with no
                // match it becomes empty.
                if (rep.RowCount > 0) Nome_banco = value + " - "  + rep.Nome_banco;
                else Nome_banco = string.Empty;
            }
        }

        public string Nome_banco { get; private set; }

        public string Agencia_pcb { get; set; }

        public string NomeAg_pcb { get; set; }

        public string Conta_pcb { get; set; }
    }
}
