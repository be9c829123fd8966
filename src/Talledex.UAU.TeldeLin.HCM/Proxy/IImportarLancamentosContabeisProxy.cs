/*
 * Declares one import of accounting entries given as XML text, with a confirmation callback,
 * returning LancFiscalLog.
 */
using Talledex.UAU.TeldeLin.HCM.Webservice;
using System;
using System.Web;

namespace Talledex.UAU.TeldeLin.HCM.Proxy
{
  public interface IImportarLancamentosContabeisProxy
  {
    LancFiscalLog ImportarLancamentosContabeisDoHCM(string user, string dadosLacamentosXml, Func<bool> confirmarPendencias);
  }
}
