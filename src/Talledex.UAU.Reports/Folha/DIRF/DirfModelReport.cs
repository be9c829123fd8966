/*
 * A plain data holder with only public get/set auto-properties: two integer keys, an image, and
 * string fields grouped under the section comments; it has no logic, so every value must arrive
 * already computed and formatted.
 */
using System.Drawing;



namespace Talledex.UAU.Reports.Folha.DIRF
{
    /// <summary>
    /// No constructor is declared, so every string property and logo start as null until assigned,
    /// and a consumer must handle unset fields.
    /// </summary>
    public class DirfModelReport
    {
        //Perguntas
        public int codPes { get; set; }
        public int numEmp { get; set; }

        /// <summary>
        /// The class only keeps the Image reference and has no Dispose, so releasing the image
        /// stays with the caller.
        /// </summary>
        public Image logo { get; set; }

        public string AnoExercicio { get; set; }
        public string AnoCalendario { get; set; }
        
        //Pagador
        public string CpfCnpjPagador { get; set; }
        public string RazaoSocial { get; set; }

        //Titular/Dependente
        public string CpfCnpjBeneficiario { get; set; }
        public string NomeBeneficiario { get; set; }

        //Quadros
        public string NaturezaRendimento { get; set; }
        /// <summary>
        /// Amounts are strings, not numbers, so nothing here totals, rounds or validates them; each
        /// text is kept exactly as given.
        /// </summary>
        public string TotalRendimentos { get; set; }
        public string ContribPrevOficial { get; set; }
        public string ContribPrevComplementar { get; set; }
        public string PensaoAlimenticia { get; set; }
        public string IRRFQuadro3 { get; set; }
        public string IsentoProventosAposentadoria { get; set; }
        public string ParcIsenta13Sal { get; set; }
        public string DiariaEAjudaCusto { get; set; }
        public string IsentoAposentadoriaAcidenteTrab { get; set; }
        public string LucrosEDividendos { get; set; }
        public string ValPagoTitularExcetoProLabore { get; set; }
        public string IndenizacaoRescisao { get; set; }
        public string JurosMora { get; set; }
        public string OutrosDescQuadro4 { get; set; }
        public string OutrosValorQuadro4 { get; set; }

        public string Salario13 { get; set; }
        public string IRRF13 { get; set; }
        public string OutrosDescQuadro5 { get; set; }
        public string OutrosValorQuadro5 { get; set; }

        /// <summary>
        /// These fields are separate from NaturezaRendimento and TotalRendimentos, so each section
        /// must be filled on its own.
        /// </summary>
        public string NumProcesso { get; set; }
        public string QtdeMeses { get; set; }
        public string NaturezaQuadro6 { get; set; }
        public string TotalRendmentosQuadro6 { get; set; }
        public string ExclusaoDespesasJudQuadro6 { get; set; }
        public string DeducaoPrevOficialQuadro6 { get; set; }
        public string DeducaoPensaoQuadro6 { get; set; }
        public string IRRFQuadro6 { get; set; }
        public string RendIsentosQuadro6 { get; set; }

        public string InfComplementares { get; set; }

        public string  NomeResponsavel { get; set; }
        /// <summary>
        /// The date is a string, so it is not parsed or checked here.
        /// </summary>
        public string  DataResponsavel { get; set; }


    }
}
