using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Dados da tabela Parcela A Receber
    /// </summary>
    public class ParcelaAReceberDto : IEquatable<IParcelasAReceberDto>, IParcelasAReceberDto
    {
        /// <summary>
        /// Código da empresa.
        /// </summary>
        public int Empresa { get; set; }

        /// <summary>
        /// Código da Obra
        /// </summary>
        public string Obra { get; set; }
        /// <summary>
        /// Código da venda
        /// </summary>
        public int Venda { get; set; }
        /// <summary>
        /// Código do mapa.
        /// </summary>
        public int Mapa { get; set; }
        /// <summary>
        /// Parcela
        /// </summary>
        public int Parcela { get; set; }

        /// <summary>
        /// TipoParcela
        /// </summary>
        public string TipoParcela { get; set; }

        /// <summary>
        /// IdUnicoParcelaCerc
        /// </summary>
        public string IdUnicoParcelaCerc { get; set; }

        /// <summary>
        /// Juros da parcela.
        /// </summary>
        public decimal Juros { get; set; }
        /// <summary>
        /// Correção da parcela.
        /// </summary>
        public decimal Correcao { get; set; }
        /// <summary>
        /// Valor presente da parcela.
        /// </summary>
        public decimal ValorPresenteParcela { get; set; }
        /// <summary>
        /// Valor corrigido da parcela.
        /// </summary>
        public decimal ValorCorrigido { get; set; }

        /// <summary>
        /// Undocumented, but it feeds the hash and therefore takes part in equality.
        /// </summary>
        public string ReferenciaExterna { get; set; }

        /// <inheritdoc/>
        public override bool Equals(object obj) => Equals(obj as IParcelasAReceberDto);
        /// <inheritdoc/>
        public bool Equals(IParcelasAReceberDto other)
        {
            // A null argument, or an object that does not implement IParcelasAReceberDto, is never
            // equal.
            if (other is null)
            {
                return false;
            }

            // Instances of this type are compared field by field; other implementations are
            // compared through their hash values.
            if (other is ParcelaAReceberDto o)
            {
                return Empresa == o.Empresa && Obra == o.Obra && Venda == o.Venda && Mapa == o.Mapa
                    && Juros == o.Juros && Correcao == o.Correcao
                    && ValorPresenteParcela == o.ValorPresenteParcela && ValorCorrigido == o.ValorCorrigido
                    && ReferenciaExterna == o.ReferenciaExterna && Parcela == o.Parcela
                    && TipoParcela == o.TipoParcela && IdUnicoParcelaCerc == o.IdUnicoParcelaCerc;
            }
            return GetHashCode() == other.GetHashCode();
        }

        /// <inheritdoc/>
        public override int GetHashCode()
        {
            // Venda is hashed, so two instalments that differ only in their sale code do not
            // compare equal. The decimal amounts (Juros, Correcao,
            // ValorPresenteParcela, ValorCorrigido) do feed the hash, so any recalculation of
            // interest or correction makes the record unequal to its earlier copy.
            var hash = HashCode.Start;
            hash = hash.Hash(Correcao);
            hash = hash.Hash(Empresa);
            hash = hash.Hash(Venda);
            hash = hash.Hash(Juros);
            hash = hash.Hash(Mapa);
            hash = hash.Hash(Obra);
            hash = hash.Hash(ValorCorrigido);
            hash = hash.Hash(ValorPresenteParcela);
            hash = hash.Hash(ReferenciaExterna);
            hash = hash.Hash(Parcela);
            hash = hash.Hash(TipoParcela);
            hash = hash.Hash(IdUnicoParcelaCerc);
            hash = hash.Hash(TipoParcela);

            // The properties are mutable, so an instance used as a key must not be modified after
            // insertion.
            return (int)hash;
        }


    }
}
