/*
 * Extends IEnvelopesDocs and IDataBase with a document's base64 content and full name.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IEnvelopesDocsDto : IEnvelopesDocs, IDataBase
    {
        string DocumentoBase64_envd { get; set; }
        string DocumentoFullName_envd { get; set; }

        /// <summary>
        /// GetDocsInfo returns the value typed as the base IEnvelopesDocs.
        /// </summary>
        IEnvelopesDocs GetDocsInfo();
    }
}
