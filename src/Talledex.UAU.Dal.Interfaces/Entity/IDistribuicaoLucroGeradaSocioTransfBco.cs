/*
 * Maps rows of the DistribuicaoLucroGeradaSocioTransfBco table. All six properties are marked
 * ExplicitKey, so together they form a composite key that the caller must fill in completely
 * before writing a row.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaSocioTransfBco")]
    public interface IDistribuicaoLucroGeradaSocioTransfBco : IDataBase
    {
        [ExplicitKey]
        int Id_dlgst { get; set; }

        [ExplicitKey]
        short EmpresaTb_dlgst { get; set; }

        /// <summary>
        /// NumDocTb_dlgst is a string, and the company and bank keys are short; the
        /// IDistribuicaoLucroGeradaValorTransfBco entity holds NumDoc_dlgvt as an int and its
        /// company and bank fields as int, so moving values between the two needs conversion.
        /// </summary>
        [ExplicitKey]
        string NumDocTb_dlgst { get; set; }

        [ExplicitKey]
        DateTime DataTb_dlgst { get; set; }

        [ExplicitKey]
        short BcoDebTb_dlgst { get; set; }

        [ExplicitKey]
        string ContaDebTb_dlgst { get; set; }
    }
}
