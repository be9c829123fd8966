/*
 * Reads, writes and deletes the AWS S3 storage configuration, and uses it to list regions and
 * buckets, create a bucket and check credentials. Every method goes through one configuration
 * object per thread. The object is fetched lazily from the inherited attachment service by the S3
 * integration key and kept in a ThreadStatic field, so instances on the same thread share it and
 * credentials set by one call stay in it for the next. CarregarDados and GravarDados copy six
 * fields between that object and an IArmazenamentoAWSS3 of the caller's chosen type.
 */
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces;
using static Talledex.UAU.Repositorio.Integracao;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento
{
    public class ArmazenamentoAWSS3Service : ArmazenamentoBaseService
    {
        #region PROPRIEDADES

        public override string NomeIntegracaoCadastrada => ChavesIntegracao.AnexoAWSS3;

        /// <summary>
        /// ThreadStatic gives each thread its own copy of this field; the initializer runs only for
        /// the first thread, while other threads start from the default null, which the getter
        /// below handles.
        /// </summary>
        [System.ThreadStatic]
        private static IConfiguracoesAWSS3 valueServicoConfiguracoes = null;
        private IConfiguracoesAWSS3 servicoConfiguracoes
        {
            get
            {
                if (valueServicoConfiguracoes == null)
                    valueServicoConfiguracoes = servicoAnexo.ObterConfiguracaoIntegracoesArmazenamento<IConfiguracoesAWSS3>(NomeIntegracaoCadastrada, false);
                return valueServicoConfiguracoes;
            }
        }

        #endregion PROPRIEDADES

        /// <summary>
        /// Disposes the shared configuration before base.Dispose, because it came from
        /// servicoAnexo, which the base then releases; clearing the field makes the next access on
        /// this thread fetch a new object.
        /// </summary>
        public override void Dispose()
        {
            if (valueServicoConfiguracoes != null)
                valueServicoConfiguracoes.Dispose();
            valueServicoConfiguracoes = null;
            base.Dispose();
        }

        public T CarregarDados<T>() where T : class, IArmazenamentoAWSS3
        {
            // The query with code 0 comes before the copy because BuscarBuckets, CriarBucket and
            // InformacoesLoginAwsS3Validas write credentials into this same per-thread object
            // without querying.
            servicoConfiguracoes.ConsultarConfiguracao(0);
            T ret = System.Activator.CreateInstance<T>();
            ret.AWSKey = servicoConfiguracoes.AWSKey;
            ret.AWSSecret = servicoConfiguracoes.AWSSecret;
            ret.bucketName = servicoConfiguracoes.BucketName;
            ret.isAtivo = servicoConfiguracoes.IsAtivo;
            ret.isPadrao = servicoConfiguracoes.ArmazenamentoPadrao;
            ret.isRenomearArquivo = servicoConfiguracoes.IsRenomearArquivo;
            return ret;
        }

        public void GravarDados<T>(T novoAWSS3) where T : class, IArmazenamentoAWSS3
        {
            servicoConfiguracoes.ConsultarConfiguracao(0);
            servicoConfiguracoes.AWSKey = novoAWSS3.AWSKey;
            servicoConfiguracoes.AWSSecret = novoAWSS3.AWSSecret;
            servicoConfiguracoes.BucketName = novoAWSS3.bucketName;
            servicoConfiguracoes.IsAtivo = novoAWSS3.isAtivo;
            servicoConfiguracoes.ArmazenamentoPadrao = novoAWSS3.isPadrao;
            servicoConfiguracoes.IsRenomearArquivo = novoAWSS3.isRenomearArquivo;
            servicoConfiguracoes.GravarConfiguracao();
        }

        public List<T> BuscarRegioes<T>()
        {
            return servicoConfiguracoes.ObterRegioes<T>();
        }

        public List<T> BuscarBuckets<T>(string awskey, string awssecret)
        {
            servicoConfiguracoes.AWSKey = awskey;
            servicoConfiguracoes.AWSSecret = awssecret;
            // The list is fetched with the element type asked for by the caller.
            return servicoConfiguracoes.ObterBuckets<T>();
        }

        public bool CriarBucket(string nome, string regiao, string awsKey, string awsSecret)
        {
            servicoConfiguracoes.AWSKey = awsKey;
            servicoConfiguracoes.AWSSecret = awsSecret;
            return servicoConfiguracoes.CriarBucket(nome, regiao);
        }

        public bool InformacoesLoginAwsS3Validas(string awsKey, string awsSecret)
        {
            servicoConfiguracoes.AWSKey = awsKey;
            servicoConfiguracoes.AWSSecret = awsSecret;
            return servicoConfiguracoes.ExisteAwsKeyAndAwsSecret();
        }

        public bool ExcluirConfiguracao()
        {
            servicoConfiguracoes.ConsultarConfiguracao(0);
            return servicoConfiguracoes.ExcluirConfiguracao();
        }

    }
}
