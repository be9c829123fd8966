/*
 * Row keyed by EMPRESA, bank and account fields, carrying DATA_SALDO, a double SALDO and a byte
 * Tipo_banco. It has value equality over all eight properties: Equals(object) casts to the
 * interface and delegates to the typed Equals, and GetHashCode combines the same eight through the
 * HashCode.Start chain.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class SaldoEmpresaBancoContaDTO : IEquatable<ISaldoEmpresaBancoContaDTO>, ISaldoEmpresaBancoContaDTO
    {
        //EMPRESA
        public int EMPRESA { get; set; }

        //EMPRESA_BANCO
        public string EMPRESA_BANCO { get; set; }

        //EMPRESA_BANCO_CONTA
        public string EMPRESA_BANCO_CONTA { get; set; }

        //BANCO
        public int BANCO { get; set; }

        //CONTA
        public string CONTA { get; set; }

        //DATA_SALDO
        public DateTime DATA_SALDO { get; set; }

        //SALDO
        public double SALDO { get; set; }

        //TIPO_BANCO
        public byte Tipo_banco { get; set; }

        public override bool Equals(object obj)
        {
            // A non-matching type becomes null through the as cast, and the typed overload returns
            // false for null.
            return this.Equals(obj as ISaldoEmpresaBancoContaDTO);
        }

        /// <summary>
        /// Any implementation of the interface can match, not only this class. Because
        /// double.Equals treats two NaN balances as equal where == would not, an instance whose
        /// SALDO is NaN still equals itself.
        /// </summary>
        public bool Equals(ISaldoEmpresaBancoContaDTO other)
        {
            if (other == null)
            {
                return false;
            }

            // Compares the eight fields that GetHashCode combines; SALDO is a double, so it is
            // compared with Equals, as the hash treats it.
            return EMPRESA == other.EMPRESA
                && EMPRESA_BANCO == other.EMPRESA_BANCO
                && EMPRESA_BANCO_CONTA == other.EMPRESA_BANCO_CONTA
                && BANCO == other.BANCO
                && CONTA == other.CONTA
                && DATA_SALDO == other.DATA_SALDO
                && SALDO.Equals(other.SALDO)
                && Tipo_banco == other.Tipo_banco;
        }

        public override int GetHashCode()
        {
            // Lists the same members in the same order as the typed Equals. A property added to
            // one and not the other breaks hash consistency in dictionaries and sets.
            var hash = HashCode.Start
                .Hash(EMPRESA)
                .Hash(EMPRESA_BANCO)
                .Hash(EMPRESA_BANCO_CONTA)
                .Hash(BANCO)
                .Hash(CONTA)
                .Hash(DATA_SALDO)
                .Hash(SALDO)
                .Hash(Tipo_banco);

            return hash;
        }

        /// <summary>
        /// Explicit IDataBase member that returns the runtime type.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
