/*
 * Builds attachment keys for a financial entry or exit. The EntSai_es flag chooses the constant,
 * and five column values joined by hyphens form one key, used alike for the general, file and
 * occurrence keys.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Financ
{
    public class ContFinanceiroEntradaSaida : BaseAnexos
    {
        public override string GeralConstante
        {
            get
            {
                // int.Parse throws on a value that is not an integer. A flag of 0 gives
                // "ContFinanceiroEntrada"; any other number, e.g. 1, gives "ContFinanceiroSaida".
                return (int.Parse(GetValorColuna("EntSai_es")) == 0 ? "ContFinanceiroEntrada" : "ContFinanceiroSaida");
            }
        }

        /// <summary>
        /// Example: bank 1, account 23, number 456, flag 0 and company 7 give "1-23-456-0-7".
        /// </summary>
        public override string GeralChave => GetValorColuna("Banco_es") + "-" + GetValorColuna("Conta_es") + "-" + GetValorColuna("Num_es") + "-" + GetValorColuna("EntSai_es") + "-" + GetValorColuna("Empresa_es");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => GetValorColuna("Empresa_es");

        public override string[] NomesColunasDados => new string[] {
			"Banco_es",
			"Conta_es",
			"Num_es",
            "EntSai_es",
            "Empresa_es",
        };
    }
}
