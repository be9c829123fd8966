/*
 * Builds a pending financial record model from a dynamically typed data row. The generic
 * ConvertToPendencia creates an empty model, copies each column onto it through the
 * IPendenciaFinanceiraModel interface, and converts each value to the property's type. Any
 * conversion error is swallowed, so callers get null instead of an exception.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Geral.AppService.Enumeradores;
using Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface;
using System;

namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira
{
    public partial class PendenciaFinanceiraService : ServicesBase, IPendenciaFinanceiraService
    {
        /// <summary>
        /// T must be a class with a parameterless constructor so it can be created empty here;
        /// entity members are bound at run time, so a member missing from the row throws and is
        /// caught below.
        /// </summary>
        private T ConvertToPendencia<T>(dynamic entity) where T : class, IPendenciaFinanceiraModel, new()
        {
            try
            {
                T model = new T();
                // The cast refers to the same object as model, so the values set through the
                // interface are on the instance returned at the end.
                IPendenciaFinanceiraModel teste = (IPendenciaFinanceiraModel)model;

                teste.Anexo = Convert.ToByte(entity.Anexos_pfh);
                teste.Erros = Convert.ToString(entity.LogErros_pfh);
                teste.Status = Convert.ToString(entity.Status_pfh);
                teste.EmpresaHCM_iefh = Convert.ToInt16(entity.EmpresaHCM_pfh);
                teste.FilialHCM_iefh = Convert.ToInt16(entity.FilialHCM_pfh);
                teste.CodCcu_pfh = Convert.ToString(entity.CodCcu_pfh);
                teste.TipTit_pfh = Convert.ToString(entity.TipTit_pfh);
                // This is a direct cast rather than Convert, so a null value throws and makes the
                // whole method return null.
                teste.ValTit_pfh = (decimal)entity.ValTit_pfh;
                teste.NumTit_pfh = Convert.ToString(entity.NumTit_pfh);
                // Optional columns are checked for null first so the property stays null instead
                // of taking a converted default.
                teste.CodCif_pfh = (entity.CodCif_pfh == null) ? (short?)null : Convert.ToInt16(entity.CodCif_pfh);
                teste.TipCol_pfh = (entity.TipCol_pfh == null) ? (short?)null : Convert.ToInt16(entity.TipCol_pfh);
                teste.NumCad_pfh = (entity.NumCad_pfh == null) ? (int?)null : Convert.ToInt32(entity.NumCad_pfh);
                teste.CodCal_pfh = (entity.CodCal_pfh == null) ? (int?)null : Convert.ToInt32(entity.CodCal_pfh);
                teste.Cod_pes = Convert.ToInt32(entity.Cod_pes);
                teste.Nome_pes = Convert.ToString(entity.Nome_pes);
                teste.TipCal_pfh = (entity.TipCal_pfh == null) ? (short?)null : Convert.ToInt16(entity.TipCal_pfh);
                teste.DatEnt_pfh = (entity.DatEnt_pfh == null) ? (DateTime?)null : Convert.ToDateTime(entity.DatEnt_pfh);
                teste.DatEmi_pfh = (entity.DatEmi_pfh == null) ? (DateTime?)null : Convert.ToDateTime(entity.DatEmi_pfh);
                teste.VncTit_pfh = (entity.VncTit_pfh == null) ? (DateTime?)null : Convert.ToDateTime(entity.VncTit_pfh);
                teste.CodRat_pfh = (entity.CodRat_pfh == null) ? (int?)null : Convert.ToInt32(entity.CodRat_pfh);
                teste.IdProc_pfh = Convert.ToString(entity.IdProc_pfh);
                teste.TipOpe_pfh = (entity.TipOpe_pfh == null) ? (short?)null : Convert.ToInt16(entity.TipOpe_pfh);
                teste.DhiPen_pfh = Convert.ToDateTime(entity.DhiPen_pfh);
                teste.DtCad_pfh = Convert.ToDateTime(entity.DtCad_pfh);
                teste.Num_pfh = Convert.ToInt32(entity.Num_pfh);
                teste.Grupo = (int?)entity.Grupo;
                teste.CodFornecedor = (int?)entity.CodFornecedor;
                teste.Fornecedor = Convert.ToString(entity.Fornecedor);
                teste.Banco = (int?)entity.Banco;
                teste.Conta = Convert.ToString(entity.Conta);
                teste.Convenio = Convert.ToString(entity.Convenio);
                teste.TipoEmissao = Convert.ToString(entity.TipoEmissao);
                teste.NumFormaPgto = (long?)entity.NumFormaPgto;
                teste.FormaPgto = Convert.ToString(entity.FormaPgto);
                teste.DescFormaPgto = Convert.ToString(entity.DescFormaPgto);
                teste.NumTipoPgto = (long?)entity.NumTipoPgto;
                // A one-character payment type gets a leading zero, for example "5" becomes "05",
                // while "12" is kept as it is and null becomes an empty string.
                teste.TipoPgto = (entity.TipoPgto != null) ? (((string)entity.TipoPgto).Length == 1 ? "0" + (string)entity.TipoPgto : (string)entity.TipoPgto) : string.Empty;
                teste.DescTipoPg = Convert.ToString(entity.DescTipoPg);
                // The stored byte is cast straight to the enum, so a value with no matching member
                // is kept as a plain number.
                teste.StatusTituloHCM_pfh = (EnumStatusConfirmacaoTituloHCM)Convert.ToByte(entity.StatusTituloHCM_pfh);
                return model;
            }
            catch (Exception)
            {
                // Any failure yields null rather than a partly filled model, so callers must check
                // for null.
                return null;
            }
        }
    }
}
