/*
 * Nests in one class the enumerations the payroll reports use to choose sort order, DIRF query
 * section, payroll type, salary type and receipt type.
 */
namespace Talledex.UAU.Reports.Folha.Enum
{
    public class EnumeradoresGerais
    {
        public enum EnOrdena
        {
            NomeFuncionario = 0,
            Matricula = 1
        }
        #region Enum Report

        public enum EnTipoConsultaDirf
        {
            QuadroEmpresa,
            Quadro3Linha1,
            Quadro3Linha2,
            Quadro3Linha4,
            Quadro3Linha5,
            Quadro4Linha3,
            Quadro4Linha5,
            Quadro4Linha7,
            Quadro4Linha9,
            Quadro5Linha1,
            Quadro5Linha2,
            Quadro5Linha3,
            Quadro5Linha3Plr,
            Quadro7PlanoSaude,
            Quadro7PensaoAlim,
            Quadro7PLR
        }

        /// <summary>
        /// FactoryQueryRecibo switches on this value to choose which calculation tables feed the
        /// recibo query.
        /// </summary>
        public enum EnTipoDeFolhaReport
        {
            Mensal = 0,
            AdiantamentoSalarial = 1,
            DecimoTerceiro = 2,
            MensalPLR = 3
        }

        public enum EnTipoSalarioReport
        {
            Todos = 0,
            Mensal = 1,
            Quinzenal = 2,
            Semanal = 3,
            Diario = 4,
            Horista = 5,
            HoraAula = 6,
            Tarefa = 7,
            ProLabore = 8,
            RPA = 9
        }

        public enum EnTipoRelatorioReport
        {
            ReciboMensal = 0,
            ReciboFerias = 1,
            ReciboDiferencaFerias = 2,
            ReciboTRCT = 3
        }
		#endregion
	}
}
