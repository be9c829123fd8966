/*
 * Holds one parcel reference and can be filled from any dynamic object that has the same member
 * names.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.ContratosVendas.AppServices.VendasCustas.Interfaces;

namespace Talledex.UAU.ContratosVendas.AppServices.VendasCustas
{
    internal class GerenciamentoCustasDto : IGerenciamentoCustasDto, IDataBase, IDadosGerencimentoCustas
    {
        public int Empresa { get; set; }

        public string Obra { get; set; }

        public int Venda { get; set; }

        public int NumeroParcela { get; set; }

        public string TipoParcela { get; set; }

        public int NumeroGeralParcela { get; set; }

        #region Construtores 
        public GerenciamentoCustasDto()
        {

        }
        /// <summary>
        /// TipoParcela is always set to "1", whatever the source holds. The other members are bound
        /// at run time, so a missing member or a value that cannot convert to the property type
        /// throws RuntimeBinderException.
        /// </summary>
        public GerenciamentoCustasDto(dynamic value)
        {
            Empresa = value.Empresa;
            Obra = value.Obra;
            Venda = value.Venda;
            NumeroParcela = value.NumeroParcela;
            TipoParcela = "1";
            NumeroGeralParcela = value.NumeroGeralParcela;
        }
        #endregion

    }
}
