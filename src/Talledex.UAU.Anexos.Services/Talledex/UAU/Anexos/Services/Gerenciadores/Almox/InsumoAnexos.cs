/*
 * Builds one four-part key from a row's _temp columns and uses it, with the fixed constant
 * ITEMPEDIDOMAT, for the general, file and occurrence slots alike, while the work value stays
 * empty.
 */
using Talledex.UAU.Anexos.Services.Factory;

namespace Talledex.UAU.Anexos.Services.Gerenciadores.Almox
{
    public class InsumoAnexos : BaseAnexos
    {
        public override string GeralConstante
        {
            get { return "ITEMPEDIDOMAT"; }
        }
        public override string GeralChave
        {
            // For example, Obra_temp "A1", Insumo_temp "X9", NumPedido_temp 15 and ItemPed_Temp 2
            // give "A1-X9-15-2", and each slot that forwards here builds the string again from the
            // row.
            get { return GetValorColuna("Obra_temp") + "-" + GetValorColuna("Insumo_temp") + "-" + GetValorColuna("NumPedido_temp") + "-" + GetValorColuna("ItemPed_Temp"); }
        }
        public override string ArquivoConstante
        {
            get { return GeralConstante; }
        }
        public override string ArquivoChave
        {
            get { return GeralChave; }
        }
        public override string OcorreciaConstante
        {
            get { return GeralConstante; }
        }
        public override string OcorreciaChave
        {
            get { return GeralChave; }
        }
        public override string OcorreciaObra
        {
            get { return string.Empty; }
        }
        public override string ChaveEmpresa
        {
            get { return GetValorColuna("Empresa_temp"); }
        }

        public override string[] NomesColunasDados
        {
            // Empresa_temp is read only for the company number and goes into no key string.
            get { return new[] { "Obra_temp", "Insumo_temp", "NumPedido_temp", "ItemPed_Temp", "Empresa_temp" }; }
        }
    }
}
