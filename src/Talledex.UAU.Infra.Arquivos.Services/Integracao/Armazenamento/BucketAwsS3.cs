/*
 * Administers S3 buckets with a key pair given on each call. It can list the regions the SDK
 * knows, list the account's buckets with their regions, create a bucket, and delete a bucket
 * together with its listed objects. Each bucket method builds a new client from the given
 * credentials and stores it in s3Client, replacing the previous one, so no credentials carry over
 * between calls.
 */
namespace Talledex.UAU.Infra.Arquivos.Services.Integracao.Armazenamento 
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Amazon;
    using Amazon.S3;
    using Amazon.S3.Model;
    using Amazon.S3.Util;
    using Talledex.UAU.Infra.Arquivos.Interfaces.Integracao.Armazenamento;
    using Amazon.Runtime;

    public class BucketAwsS3 : IBucketAwsS3, IDisposable
    {
        public static string bucket;
        private AmazonS3Client s3Client;
        
        public BucketAwsS3()
        {
        }

        /// <summary>
        /// Projects every region known to the SDK into anonymous objects holding DisplayName and
        /// SystemName, then casts the resulting List&lt;object&gt; to List&lt;T&gt;.
        /// </summary>
        public List<T> ObterRegioes<T>()
        {
            return Amazon.RegionEndpoint.EnumerableAllRegions.Select((x) => new { x.DisplayName, x.SystemName }).ToList<object>() as List<T>;
        }

        public List<T> ObterBuckets<T>(string awsKey, string awsSecret)
        {
            this.s3Client = this.CriarInstanciaS3Client(awsKey, awsSecret);
            // Makes one GetBucketLocation request per listed bucket to fill Region, so the number
            // of calls grows with the number of buckets.
            return this.s3Client.ListBuckets().Buckets.Select((x) => new { Name = x.BucketName, CreateDate = x.CreationDate, Region = this.s3Client.GetBucketLocation(new Amazon.S3.Model.GetBucketLocationRequest() { BucketName = x.BucketName }).Location }).ToList<object>() as List<T>;
        }

        public bool CriarBucket(string nome, string regiao, string awsKey, string awsSecret)
        {
            try
            {
                this.s3Client = this.CriarInstanciaS3Client(awsKey, awsSecret);

                var buckets = this.s3Client.ListBuckets().Buckets;
                // A bucket is created only when its name is absent from the account's bucket list;
                // an existing name or a null list returns false without sending any create
                // request.
                if (buckets != null && buckets.Where(x => x.BucketName == nome).Count() == 0)
                {
                    // Grants the bucket owner full control and places the bucket in the given
                    // region.
                    var newBucketRequest = new PutBucketRequest()
                    {
                        BucketName = nome,
                        BucketRegionName = regiao,
                        CannedACL = S3CannedACL.BucketOwnerFullControl
                    };

                    s3Client.PutBucket(newBucketRequest);
                    return true;
                }

                return false;
            }
            catch (Amazon.S3.AmazonS3Exception ex)
            {
                // S3 errors are rethrown to the caller; other exceptions skip this handler and
                // propagate as they are.
                throw ex;
            }
        }

        public bool ExcluirBucket(string nome, string awsKey, string awsSecret)
        {
            try
            {
                this.s3Client = this.CriarInstanciaS3Client(awsKey, awsSecret);
                // When the bucket does not exist, deletion is skipped and the method still returns
                // true.
                bool existe = AmazonS3Util.DoesS3BucketExist(s3Client, nome);

                if (existe)
                {
                    // S3 refuses to delete a bucket that still holds objects, so the keys returned
                    // by this listing are removed first in one multi-object request.
                    ListObjectsResponse response = s3Client.ListObjects(new ListObjectsRequest().WithBucketName(nome));
                    {
                        if (response.S3Objects.Count > 0)
                        {
                            var keys = response.S3Objects.Select(obj => new KeyVersion { Key = obj.Key }).ToList();

                            var multiObjectDeleteRequest = new DeleteObjectsRequest()
                            {
                                BucketName = nome,
                                Objects = keys
                            };
                            s3Client.DeleteObjects(multiObjectDeleteRequest);
                        }
                    }
                    DeleteBucketRequest request = new DeleteBucketRequest { BucketName = nome };
                    s3Client.DeleteBucket(request);
                }

                return true;
            }
            catch (Exception)
            {
                // Any failure, including bad credentials or a failed delete, comes back as false
                // instead of an exception.
                return false;
            }
        }

        private AmazonS3Client CriarInstanciaS3Client(string awsKey, string awsSecret) 
        {
            return new AmazonS3Client(new BasicAWSCredentials (awsKey, awsSecret));
        }

        public void Dispose()
        {
            // Only suppresses finalization; nothing else is released here.
            GC.SuppressFinalize(this);
        }
    }
}
