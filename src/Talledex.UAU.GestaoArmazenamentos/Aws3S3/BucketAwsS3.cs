/*
 * Wraps an Amazon S3 client to validate credentials, list regions and buckets, and create or
 * delete buckets. Each public operation that calls S3 takes an access key and secret, builds a new
 * client through CriarInstanciaS3Client and stores it in the shared s3Client field before calling
 * the service. The field therefore holds the client of the most recent call. Dispose releases that
 * last client and clears the field.
 */
using Amazon.Runtime;
using Amazon.S3;
using Amazon.S3.Model;
using Amazon.S3.Util;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.GestaoArmazenamentos.Aws3S3
{
    internal class BucketAwsS3 : IDisposable
    {
        /// <summary>
        /// Replaced on each S3 call; it is null until the first call and again after Dispose.
        /// </summary>
        private AmazonS3Client s3Client;

        #region IDispose
        public void Dispose()
        {
            if (s3Client != null)
            {
                s3Client.Dispose();
            }

            s3Client = null;
        }
        #endregion IDispose

        public BucketAwsS3()
        {

        }

        #region MétodoS

        /// <summary>
        /// Projects every region the SDK knows into an anonymous object with DisplayName and
        /// SystemName. ToList&lt;object&gt; builds a List&lt;object&gt;, so the as cast returns the
        /// list only when T is object and null for any other T.
        /// </summary>
        public List<T> ObterRegioes<T>()
        {
            var _lRegioes = Amazon.RegionEndpoint.EnumerableAllRegions.Select(x => new { DisplayName = x.DisplayName, SystemName = x.SystemName })
                                                .ToList<object>();

            return _lRegioes as List<T>;
        }

        /// <summary>
        /// Valida se é possível conectar ao ambiente da integração.
        /// </summary>
        /// <param name="awsKey"></param>
        /// <param name="awsSecret"></param>
        /// <returns></returns>
        public bool ConfiguracaoValida(string awsKey, string awsSecret)
        {
            try
            {
                // Listing buckets is the probe. Any exception, whether from bad credentials or the
                // network, is swallowed and reported as false. On success the new client stays in
                // s3Client.
                s3Client = CriarInstanciaS3Client(awsKey, awsSecret);
                var buckets = s3Client.ListBuckets();
                return true;
            }
            catch
            {
                return false;
            }
        }

        public List<T> ObterBuckets<T>(string awsKey, string awsSecret)
        {
            s3Client = CriarInstanciaS3Client(awsKey, awsSecret);
            // Sends one GetBucketLocation request per bucket inside the projection, and exceptions
            // are not caught here. DataBucket carries the creation date. The same List<object>
            // cast rule as in ObterRegioes applies.
            var _lBuckets = s3Client.ListBuckets()
                                    .Buckets
                                    .Select(x =>
                                        new
                                        {
                                            BucketName = x.BucketName,
                                            DataBucket = x.CreationDate,
                                            RegiaoBucket = s3Client.GetBucketLocation(new GetBucketLocationRequest() { BucketName = x.BucketName }).Location
                                        })
                                    .ToList<object>();

            return _lBuckets as List<T>;
        }

        public bool CriarBucket(String nome, String regiao, string awsKey, string awsSecret)
        {
            try
            {
                s3Client = CriarInstanciaS3Client(awsKey, awsSecret);
                var _LBuckets = s3Client.ListBuckets().Buckets;
                // Returns false without creating anything when the name is already in the
                // account's bucket list or the list is null. Otherwise it creates the bucket in
                // the given region with the BucketOwnerFullControl canned ACL.
                if(_LBuckets != null && _LBuckets.Where(x => x.BucketName == nome).Count() == 0)
                {
                    var request = new PutBucketRequest()
                    {
                        BucketName = nome,
                        BucketRegionName = regiao,
                        CannedACL = S3CannedACL.BucketOwnerFullControl
                    };
                    s3Client.PutBucket(request);

                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (AmazonS3Exception aws)
            {
                throw aws;
            }
        }

        public bool ExcluirBucket(String nome, string awsKey, string awsSecret)
        {
            try
            {
                s3Client = CriarInstanciaS3Client(awsKey, awsSecret);
                // A missing bucket is not an error: deletion is skipped and the method still
                // returns true. Any exception along the way yields false.
                if (AmazonS3Util.DoesS3BucketExist(s3Client, nome))
                {
                    // The keys returned by this single listing request are removed in one batch
                    // DeleteObjects call before DeleteBucket.
                    var s = s3Client.ListObjects(new ListObjectsRequest().WithBucketName(nome));
                    {
                        //Caso haja algum objeto dentro do bucket é necessário excluir todos antes de deletar o bucket
                        if (s.S3Objects.Count > 0)
                        {
                            var _LObjetos = s.S3Objects
                                            .Select(obj => new KeyVersion { Key = obj.Key }).ToList();

                            var _LDeleteObjetoRequest = new DeleteObjectsRequest() { BucketName = nome, Objects = _LObjetos };
                            s3Client.DeleteObjects(_LDeleteObjetoRequest);
                        }

                    }

                    var request = new DeleteBucketRequest
                    {
                        BucketName = nome,
                    };

                    s3Client.DeleteBucket(request);
                }

                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Cria uma instância do cliente (objeto) AmazonS3Client para realizar as operações no ambiente da AWS
        /// </summary>
        /// <param name="awsKey"></param>
        /// <param name="awsSecret"></param>
        /// <returns></returns>
        private AmazonS3Client CriarInstanciaS3Client(string awsKey, string awsSecret)
        {
            // Sets the process-wide ServicePointManager protocol to TLS 1.2 alone, which affects
            // every later connection in the process. No region is passed to the client, so the
            // SDK's default region resolution applies.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
            return new AmazonS3Client(new BasicAWSCredentials(awsKey, awsSecret));
        }
        #endregion
    }

}
