/*
 * Holds one contract item row for a report, with its contract and item numbers, code, description,
 * unit, plan, amounts, company and site descriptions. Rows are built either empty or from any
 * object exposing matching members, and every amount is kept as text.
 */
namespace Talledex.UAU.Reports.Obras.Modelos
{
    class ItensContratoDetailModelReport
    {

        public ItensContratoDetailModelReport()
        {

        }

        /// <summary>
        /// Each member of info is looked up at runtime, so a missing member, or a value that cannot
        /// convert to the property's int or string type, throws when this constructor runs, not at
        /// compile time.
        /// </summary>
        public ItensContratoDetailModelReport(dynamic info)
        {

            this.Contrato = info.Contrato;
            
            this.Item = info.Item;
            
            this.Codigo = info.Codigo;

            this.Descricao = info.Descricao;

            this.Unid = info.Unid;

            this.Plano = info.Plano;

            this.Qtde = info.Qtde;

            this.Preco_Unit = info.Preco_Unit;

            this.Aprovadas = info.Aprovadas;

            this.Pagas = info.Pagas;

            this.Saldo_reajustado = info.Saldo_reajustado;

            this.SubTotal = info.SubTotal;

            // The source names differ here: DescricaoEmpresa and DescricaoObra fill EmpresaDesc
            // and ObraDesc.
            this.EmpresaDesc = info.DescricaoEmpresa;

            this.ObraDesc = info.DescricaoObra;
        }


        public int Contrato { get; set; }

        public int Item { get; set; }

        public string Codigo { get; set; }

        public string Descricao { get; set; }

        public string Unid { get; set; }

        public int Plano { get; set; }

        /// <summary>
        /// Quantity and money values are copied as strings, so any formatting is whatever the
        /// source object supplied.
        /// </summary>
        public string Qtde { get; set; }

        public string Preco_Unit { get; set; }

        public string Aprovadas { get; set; }

        public string Pagas { get; set; }

        public string Saldo_reajustado { get; set; }

        public string SubTotal { get; set; }

        public string EmpresaDesc { get; set; }

        public string ObraDesc { get; set; }


    }
}
