/*
 * Groups the issuer's and client's PIX keys, the revision, the registering user and the
 * installments being charged; Parcelas starts empty and AdicionarParcela appends to it.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Repositorio;
using System.Collections.Generic;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class DTOInfoCobranca : IInfoCobranca
    {
        public DTOInfoCobranca()
        {
            Parcelas = new List<IInfoParcela>();
        }

        public string ChavePixCliente { get; set; }

        public int NumeroRevisao { get; set; }

        public int EmpresaPixEmissor { get; set; }

        public int BancoPixEmissor { get; set; }

        public string ContaPixEmissor { get; set; }

        public string ChavePixEmissor { get; set; }

        public string UsuarioCadastro { get; set; }

        public List<IInfoParcela> Parcelas { get; set; }

        public void AdicionarParcela(IInfoParcela parcela)
        {
            // Appends with no duplicate or null check, so the same installment can be added twice;
            // if Parcelas was set to null, this throws.
            Parcelas.Add(parcela);
        }
    }
}
