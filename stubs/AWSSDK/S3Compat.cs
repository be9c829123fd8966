// Stands in for members of the AWS SDK for .NET 1.x (Amazon.S3) that the served AWSSDK.S3 3.7 dropped:
// the S3Response base of S3 answers, the fluent With… setters of the requests, AWSClientFactory and the
// AmazonS3 client interface. Each hands the work to the served SDK.
using System.IO;
using System.Net;
using Amazon.Runtime;

namespace Amazon.S3
{
    /// <summary>The 1.x name of the S3 client interface.</summary>
    public interface AmazonS3 : IAmazonS3
    {
    }

    internal class AmazonS3CompatClient : AmazonS3Client, AmazonS3
    {
        public AmazonS3CompatClient(string awsAccessKeyId, string awsSecretAccessKey)
            : base(awsAccessKeyId, awsSecretAccessKey, RegionEndpoint.USEast1)
        {
        }
    }
}

namespace Amazon
{
    using Amazon.S3;

    public static class AWSClientFactory
    {
        /// <summary>A client on the default (US East) endpoint, as the 1.x factory made.</summary>
        public static AmazonS3 CreateAmazonS3Client(string awsAccessKey, string awsSecretAccessKey)
        {
            return new AmazonS3CompatClient(awsAccessKey, awsSecretAccessKey);
        }
    }
}

namespace Amazon.S3.Model
{
    /// <summary>The answer of an S3 call: its request id and HTTP status.</summary>
    public class S3Response
    {
        public string RequestId { get; set; }

        public HttpStatusCode HttpStatusCode { get; set; }

        public static implicit operator S3Response(AmazonWebServiceResponse response)
        {
            if (response == null)
                return null;
            return new S3Response
            {
                RequestId = response.ResponseMetadata?.RequestId,
                HttpStatusCode = response.HttpStatusCode
            };
        }
    }

    public static class S3RequestWithExtensions
    {
        public static PutObjectRequest WithBucketName(this PutObjectRequest request, string bucketName)
        {
            request.BucketName = bucketName;
            return request;
        }

        public static PutObjectRequest WithKey(this PutObjectRequest request, string key)
        {
            request.Key = key;
            return request;
        }

        public static PutObjectRequest WithFilePath(this PutObjectRequest request, string filePath)
        {
            request.FilePath = filePath;
            return request;
        }

        public static PutObjectRequest WithInputStream(this PutObjectRequest request, Stream inputStream)
        {
            request.InputStream = inputStream;
            return request;
        }

        public static ListObjectsRequest WithBucketName(this ListObjectsRequest request, string bucketName)
        {
            request.BucketName = bucketName;
            return request;
        }
    }
}
