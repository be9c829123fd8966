/*
 * Carries external project and contract references alongside Empresa, Obra, Venda and Mapa values,
 * with no logic beyond a GetType that hides object's and returns the runtime type.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ContratoRecebimentoParcialDto : IContratoRecebimentoParcialDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public string ReferenciaExternaProjeto { get; set; }
        public string ReferenciaExternaContrato { get; set; }
        public int Empresa { get; set; }
        public string Obra { get; set; }
        public int Venda { get; set; }
        public int Mapa { get; set; }
    }
}
