/*
 * Keys payment-process attachments under "PROCESSO". The process number and obra from the
 * Dados_Proc columns form one hyphenated key, used for the general, file and occurrence keys, and
 * Empresa_proc is the company key.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Financ
{
    public class ProcessoPagamentoAnexos : BaseAnexos
    {
        public override string GeralConstante => "PROCESSO";

        /// <summary>
        /// Example: process 12 in obra OB1 gives "12-OB1". Every column name keeps its Dados_Proc
        /// prefix.
        /// </summary>
        public override string GeralChave => GetValorColuna("Dados_Proc.Num_Proc") + "-" + GetValorColuna("Dados_Proc.Obra_Proc");
        public override string ArquivoConstante => this.GeralConstante;

        public override string ArquivoChave => this.GeralChave;

        public override string OcorreciaConstante => this.GeralConstante;

        public override string OcorreciaChave => this.GeralChave;

        public override string OcorreciaObra => string.Empty;
        public override string ChaveEmpresa => GetValorColuna("Dados_Proc.Empresa_proc");

        public override string[] NomesColunasDados => new string[] {
			"Dados_Proc.Num_Proc",
			"Dados_Proc.Obra_Proc",
			"Dados_Proc.Empresa_proc"
        };
    }
}
