/*
 * Holds, on IDataBase, a balance for a company, bank and account on a date, with two combined key
 * strings and a bank type.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ISaldoEmpresaBancoContaDTO :IDataBase
    {
        public int EMPRESA { get; set; }
        public string EMPRESA_BANCO { get; set; }
        public string EMPRESA_BANCO_CONTA { get; set; }
        public int BANCO { get; set; }
        public string CONTA { get; set; }
        public DateTime DATA_SALDO { get; set; }
        /// <summary>
        /// SALDO is a double, so it follows binary floating-point rounding.
        /// </summary>
        public double SALDO { get; set; }
        public byte Tipo_banco { get; set; }
    }
}
