/*
 * Amazon S3 bucket and region operations that take the key and secret on each call. Because it
 * extends IDisposable, callers should dispose an instance when done.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Infra.Arquivos.Interfaces.Integracao.Armazenamento
{
    public interface IBucketAwsS3 : IDisposable
    {
        List<T> ObterRegioes<T>();

        List<T> ObterBuckets<T>(string awsKey, string awsSecret);

        bool CriarBucket(string nome, string regiao, string awsKey, string awsSecret);

        bool ExcluirBucket(string nome, string awsKey, string awsSecret);
    }
}
