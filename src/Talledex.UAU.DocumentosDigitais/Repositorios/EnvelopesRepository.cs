/*
 * Saves an envelope with its documents and signatures in one unit of work, then records a usage
 * log entry with the envelope number and the document and signer counts.
 */
using System;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Seguranca.Interfaces.LogUso;

namespace Talledex.UAU.DocumentosDigitais.Repositorios
{
    internal static class EnvelopesRepository
    {
        public static void GravarEnvelopeAssinaturaDocumentos(string sistema, IEnvelopes envelope, IEnvelopesDocs[] documentos, IEnvelopesAssinaturas[] assinaturas)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosEnvelopesService>();

                uow.Begin();

                reps.GravarEnvelopeAssinaturaDocumentos(envelope, documentos, assinaturas);

                uow.Commit();
            }
            // Logging runs only after Commit, and any exception from it is swallowed, so a logging
            // failure never turns a saved envelope into a reported error.
            try
            {
                FabricaServicos.CriarInstanciaObjeto<ILogUsoUau>()
                    .RegistrarLogUso("DocumentosDigitais", DateTime.Now, sistema,
                        $"Numero envelope: {envelope.Num_env}, QtdeDocumentos: {documentos.Length}, QtdeAssinantes: {assinaturas.Length}");
            }
            catch
            {
                // ignored
            }
        }
    }
}
