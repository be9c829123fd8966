/*
 * Carries one contact of the person given by CodPes: operation type, contact id, CPF/CNPJ, contact
 * type and contact value, all strings, plus a GetType that hides object's and returns the runtime
 * type.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class MutuarioContatoDto : IRegistroRecebiveisMutuarioContatoDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public string TipoOperacao { get; set; }
        public string IdContato { get; set; }
        public string CpfCnpj { get; set; }
        public string TipoContato { get; set; }
        public string Contato { get; set; }
        public int CodPes { get; set; }
    }
}
