/*
 * Wraps Amazon S3 for one bucket: uploads, downloads, deletes, existence and size checks, and
 * listings that turn S3 objects into Arquivo entries. The constructor copies key, secret and
 * bucket into static members, so every instance uses the values of the most recently constructed
 * one. Public methods turn Windows-style paths like "\pasta\a.pdf" into S3 keys by trimming
 * leading separators and converting backslashes to slashes. The listing helpers go the other way
 * and build Urls of the form "bucket:\key". Listing, existence and delete calls each create a new
 * client and keep it in s3Client, the one Dispose releases.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Amazon;
using Amazon.S3;
using Amazon.S3.Model;
using System.IO;
using Amazon.S3.Transfer;


namespace Talledex.UAU.GestaoArmazenamentos.Aws3S3
{
    class StorageService : IDisposable
    {
        /// <summary>
        /// Releases the client left in s3Client by the latest listing, existence or delete call,
        /// then clears the field so a second Dispose does nothing.
        /// </summary>
        public void Dispose()
        {
            if (s3Client != null)
            {
                s3Client.Dispose();
            }

            s3Client = null;
        }

        /// <summary>
        /// Static, so all instances share them and each constructor call overwrites them; they
        /// carry the AWS access key and secret.
        /// </summary>
        public static string Usuario { get; private set; }
        public static string Senha { get; private set; }
        private AmazonS3Client s3Client;
        /// <summary>
        /// Static like the credentials, so all instances target the bucket from the last
        /// constructed configuration.
        /// </summary>
        private static string bucket { get; set; }

        public StorageService(Interfaces.Configuracoes.IConfiguracoesAWSS3 value)
        {
            Usuario = value.AWSKey;
            Senha = value.AWSSecret;
            bucket = value.BucketName;
        }

        /// <summary>
        /// Forces TLS 1.2 for the whole process through ServicePointManager before building the
        /// client, so the setting also applies to other HttpWebRequest traffic in the application
        /// domain.
        /// </summary>
        private AmazonS3Client CriarInstanciaS3Client(string awsKey, string awsSecret)
        {
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
            return new AmazonS3Client(new Amazon.Runtime.BasicAWSCredentials(awsKey, awsSecret));
        } 

        /// <summary>
        /// Delegates to BaixarArquivo with the configured bucket; the catch only rethrows, so
        /// errors reach the caller as they were.
        /// </summary>
        public byte[] DonwloadDeAquivos(string relativePath)
        {
            try
            {
                return BaixarArquivo(bucket, relativePath);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns true after a successful PutObject; any failure, including a missing bucket, is
        /// thrown, so false is never returned.
        /// </summary>
        public bool UploadDeArquivos(byte[] arquivo, string nameRelative)
        {
            try
            {
                ArmazenarArquivo(arquivo, bucket, nameRelative, Usuario, Senha);

                return true;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Lists files below pasta, or the whole bucket when pasta is empty or names only the
        /// bucket.
        /// </summary>
        public List<Arquivo> ListarArquivos(string pasta = "", bool todasPastas = true)
        {
            s3Client = CriarInstanciaS3Client(Usuario, Senha);

            var request = new ListObjectsRequest();
            request.BucketName = bucket;

            //Retira a / da pasta para funcionar corretamente
            while (pasta.StartsWith(@"\") || pasta.StartsWith(@"/") || pasta.StartsWith(":"))
                pasta = pasta.Substring(1);

            // After leading backslashes, slashes and colons are dropped, a folder equal to the
            // bucket name means the root, and a folder that begins with the bucket name has that
            // prefix cut off. Example: with bucket "docs", "/docs" becomes "" and the root is
            // listed.
            if (pasta.StartsWith(bucket) && pasta.Length == bucket.Length)
            {
                pasta = string.Empty;
            }
            else if (pasta.StartsWith(bucket))
            {
                pasta = pasta.Substring(bucket.Length);
            }

            if (!string.IsNullOrEmpty(pasta))
                request.Prefix = pasta.Replace(Path.DirectorySeparatorChar, '/');

            //Executa,retorna arquivos
            var pastasRetornadas = new List<Amazon.S3.IO.S3FileInfo>();
            Amazon.S3.IO.S3DirectoryInfo directory = null;
            // An empty folder opens the bucket root; otherwise pasta is passed as the directory
            // key with its original separators.
            if (!string.IsNullOrEmpty(pasta))
                directory = new Amazon.S3.IO.S3DirectoryInfo(s3Client, bucket, pasta);
            else
                directory = new Amazon.S3.IO.S3DirectoryInfo(s3Client, bucket);

            // true uses the parameterless GetFiles call; false asks explicitly for "*.*" matches
            // at the top level only.
            if (todasPastas)
            {
                pastasRetornadas = directory.GetFiles().ToList();
            }
            else
            {
                pastasRetornadas = directory.GetFiles("*.*", SearchOption.TopDirectoryOnly).ToList();
            }

            return ObterArquivosS3FileInfo(pastasRetornadas).ToList();
        }

        /// <summary>
        /// Lists folders below pasta; unlike ListarArquivos, a leading bucket name is not removed
        /// here.
        /// </summary>
        public List<Arquivo> ListarDiretorios(string pasta = "", bool todasPastas = true)
        {
            s3Client = CriarInstanciaS3Client(Usuario, Senha);

            var request = new ListObjectsRequest();
            request.BucketName = bucket;

            //Retira a / da pasta para funcionar corretamente
            while (pasta.StartsWith(@"\") || pasta.StartsWith(@"/") || pasta.StartsWith(@":"))
                pasta = pasta.Substring(1);

            if (!string.IsNullOrEmpty(pasta))
                request.Prefix = pasta.Replace(Path.DirectorySeparatorChar, '/');

            //Executa,retorna arquivos
            var pastasRetornadas = new List<Amazon.S3.IO.S3DirectoryInfo>();
            Amazon.S3.IO.S3DirectoryInfo directory = null;
            if (!string.IsNullOrEmpty(pasta))
                directory = new Amazon.S3.IO.S3DirectoryInfo(s3Client, bucket, pasta);
            else
                directory = new Amazon.S3.IO.S3DirectoryInfo(s3Client, bucket);

            // true uses the parameterless GetDirectories call; false asks for "*" at the top level
            // only.
            if (todasPastas)
            {
                pastasRetornadas = directory.GetDirectories().ToList();
            }
            else
            {
                pastasRetornadas = directory.GetDirectories("*", SearchOption.TopDirectoryOnly).ToList();
            }

            // Drops the entry whose Url is the queried folder itself, built as bucket, colon,
            // separator, pasta, separator; with bucket "b" and pasta "docs" on Windows that is
            // "b:\docs\".
            return ObterDiretoriosS3DirectoryInfo(pastasRetornadas).Where(x => x.Url != string.Format("{0}:{1}{2}{3}", bucket, Path.DirectorySeparatorChar, pasta, Path.DirectorySeparatorChar)).ToList();
        }

        /// <summary>
        /// Delegates to ExcluirArquivo with the configured bucket and credentials; errors propagate
        /// unchanged.
        /// </summary>
        public void DeletarArquivo(string NomeDoArquivo)
        {
            try
            {
                ExcluirArquivo(bucket, NomeDoArquivo, Usuario, Senha);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public bool ArquivoExiste(string relativePath)
        {
            try
            {
                s3Client = CriarInstanciaS3Client(Usuario, Senha);

                // Strips all leading backslashes, then converts the platform separator to '/', so
                // on Windows "\pasta\a.pdf" is checked as key "pasta/a.pdf".
                var caminhoDoArquivo = relativePath.StartsWith(@"\") ? relativePath.TrimStart(new[] { '\\' }) : relativePath;
                caminhoDoArquivo = caminhoDoArquivo.Replace(Path.DirectorySeparatorChar, '/');
                // Any exception is rethrown from the catch, so a failed check never comes back as
                // false.
                var exists = new Amazon.S3.IO.S3FileInfo(s3Client, bucket, caminhoDoArquivo).Exists;

                if (exists)
                    return true;
                else
                    return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the object size in bytes, or 0 when the key does not exist, so a missing file
        /// and an empty one give the same result. Only leading backslashes are trimmed. The client
        /// here is local and disposed by the using block; it is not stored in s3Client.
        /// </summary>
        public long ArquivoTamanho(string relativePath)
        {
            using (AmazonS3 s3Client = AWSClientFactory.CreateAmazonS3Client(Usuario, Senha))
            {
                var caminhoDoArquivo = relativePath.StartsWith(@"\") ? relativePath.TrimStart(new[] { '\\' }) : relativePath;

                var file = new Amazon.S3.IO.S3FileInfo(s3Client, bucket, caminhoDoArquivo);

                if (file.Exists)
                    return file.Length;
                else
                    return 0;
            }
        }

        /// <summary>
        /// Checks a key in the bucket passed in rather than the configured one. The using disposes
        /// the client stored in s3Client, so the field refers to a disposed client until another
        /// call replaces it.
        /// </summary>
        public bool ArquivoExiste(string bucket, string arquivo, string path, string usuario, string senha)
        {
            using (s3Client = CriarInstanciaS3Client(Usuario, Senha))
            {
                path = path.StartsWith(@"\") ? path.TrimStart(new[] { '\\' }) : path;
                var exists = new Amazon.S3.IO.S3FileInfo(s3Client, bucket, path).Exists;

                if (exists)
                    return true;
                else
                    return false;
            }
        }

        /// <summary>
        /// Maps S3FileInfo results to Arquivo rows of type "Arquivo". It skips repeats of the same
        /// FullName and any entry whose directory part is a lone backslash or empty once '/'
        /// becomes the platform separator.
        /// </summary>
        private List<Arquivo> ObterArquivosS3FileInfo(List<Amazon.S3.IO.S3FileInfo> listaObjects)
        {
            var arquivosS3 = new List<Arquivo>();

            foreach (var item in listaObjects)
            {
                string directoryName = Path.GetDirectoryName(item.FullName.Replace('/', Path.DirectorySeparatorChar));

                if (!arquivosS3.Exists(x => x.Url == item.FullName) && directoryName != @"\" && directoryName != "")
                {
                    var arquivo = new Arquivo();
                    arquivo.Nome = item.Name;
                    arquivo.Url = item.FullName;
                    arquivo.Tamanho = item.Length.ToString();
                    arquivo.Tipo = "Arquivo";
                    arquivo.Extencao = item.Extension;
                    arquivo.isArquivo = false;
                    arquivo.Parent = Helpers.Extensoes.IOHelpers.DirectoryParent(item.DirectoryName);
                    arquivosS3.Add(arquivo);
                }
            }

            return arquivosS3;
        }

        /// <summary>
        /// Applies the same filtering to folders: Nome is the last segment of the directory part,
        /// the size is "0", and Parent comes from ObterParentS3DirectoryInfo.
        /// </summary>
        private List<Arquivo> ObterDiretoriosS3DirectoryInfo(List<Amazon.S3.IO.S3DirectoryInfo> listaObjects)
        {
            var arquivosS3 = new List<Arquivo>();

            foreach (var item in listaObjects)
            {
                string directoryName = Path.GetDirectoryName(item.FullName.Replace('/', Path.DirectorySeparatorChar));

                if (!arquivosS3.Exists(x => x.Url == item.FullName) && directoryName != @"\" && directoryName != "")
                {
                    var arquivo = new Arquivo();
                    arquivo.Nome = directoryName.Split(Path.DirectorySeparatorChar).LastOrDefault();
                    arquivo.Url = item.FullName;
                    arquivo.Tamanho = "0";
                    arquivo.Tipo = "Diretorio";
                    arquivo.Extencao = string.Empty;
                    arquivo.isArquivo = false;
                    arquivo.Parent = ObterParentS3DirectoryInfo(item);
                    arquivosS3.Add(arquivo);
                }
            }

            return arquivosS3;
        }

        private string ObterParentS3DirectoryInfo(Amazon.S3.IO.S3DirectoryInfo item)
        {
            // Builds the parent Url the way ObterParent does. It drops the last character of
            // FullName, splits on '/', removes the last segment, rejoins with backslashes and adds
            // a trailing backslash unless the result is empty.
            string url2 = item.FullName.Remove((item.FullName.Length - 1));
            int cont = url2.Count(x => x.Equals('/'));

            var list = url2.Split('/').ToList().ToList();
            list.RemoveAt(cont);
            var url = string.Join(@"\", list.ToArray());

            var final = string.IsNullOrEmpty(url) ? string.Empty : @"\";
            var urlCorreta = string.Format("{0}:{1}{2}{3}", item.Bucket.Name, Path.DirectorySeparatorChar, url, final);

            return urlCorreta;
        }

        /// <summary>
        /// Builds one folder entry per distinct directory of the given keys. Example with bucket
        /// "b" on Windows: "docs/a.pdf" and "docs/b.pdf" both give Url "b:\docs\", so only the
        /// first adds an entry; "a.pdf" at the root has an empty directory and is skipped.
        /// </summary>
        private List<Arquivo> ObterDiretorios(List<S3Object> listaObjects)
        {
            var arquivosS3 = new List<Arquivo>();

            foreach (var item in listaObjects)
            {
                string directoryName = Path.GetDirectoryName(item.Key.Replace('/', Path.DirectorySeparatorChar));
                string fullname = string.Format("{0}:{1}{2}{3}", item.BucketName, Path.DirectorySeparatorChar, directoryName, Path.DirectorySeparatorChar);

                if (!arquivosS3.Exists(x => x.Url == fullname) && directoryName != @"\" && directoryName != "")
                {

                    var arquivo = new Arquivo();
                    arquivo.Nome = directoryName.Split(Path.DirectorySeparatorChar).LastOrDefault();
                    arquivo.Url = fullname;
                    arquivo.Tamanho = "0";
                    arquivo.Tipo = "Diretorio";
                    arquivo.Extencao = string.Empty;
                    arquivo.isArquivo = false;
                    arquivo.Parent = ObterParent(item);
                    arquivosS3.Add(arquivo);
                }
            }

            return arquivosS3;
        }

        /// <summary>
        /// Lists the bucket through a single ListObjects request and keeps only objects with Size
        /// above zero, so zero-byte keys are left out. Each object becomes an Arquivo with
        /// isArquivo true and its Url from ObterNomeCompleto.
        /// </summary>
        public List<Arquivo> ObterArquivos()
        {
            s3Client = CriarInstanciaS3Client(Usuario, Senha);

            var arquivosS3 = new List<Arquivo>();

            var request = new ListObjectsRequest();
            request.BucketName = bucket;
            var listaS3Root = s3Client.ListObjects(request).S3Objects.Where(x => x.Size > 0).ToList();

            // Extencao is the text after the last '.' in the whole key, so a key without a dot
            // yields the key itself.
            arquivosS3.AddRange(listaS3Root.Select(item => new Arquivo()
            {
                Nome = ObterNomeDiretorio(item),
                Url = ObterNomeCompleto(item),
                Tamanho = item.Size.ToString(),
                Tipo = "Arquivo",
                Extencao = item.Key.Split('.')
                        .LastOrDefault(),
                isArquivo = true,
                Parent = ObterParent(item)
            }));

            return arquivosS3;
        }

        /// <summary>
        /// Trims leading slashes, then returns bucket, colon, separator and the key with '/' turned
        /// into the separator; with bucket "b" on Windows, "/docs/a.pdf" becomes "b:\docs\a.pdf".
        /// </summary>
        private string ObterNomeCompleto(S3Object item)
        {
            string s = item.Key;
            if (s.Substring(0, 1) == @"/")
            {
                s = s.TrimStart(new char[] { '/' });
            }

            return string.Format("{0}:{1}{2}", item.BucketName, Path.DirectorySeparatorChar, s.Replace('/', Path.DirectorySeparatorChar));
        }

        private string ObterNomeDiretorio(S3Object item)
        {
            // Drops the key's last character, which is the trailing '/' of a folder key, and keeps
            // the segment after the last '/'; "docs/sub/" gives "sub".
            var list = item.Key.Remove(item.Key.Length - 1).Split('/').ToList().ToList();
            var So = list.LastOrDefault();
            return So;
        }

        private string ObterParent(S3Object item)
        {
            // Example with bucket "b" on Windows: "docs/sub/" loses its last character to become
            // "docs/sub", which has one '/', so segment 1 "sub" is removed and the parent is
            // "b:\docs\". "docs/" ends with no segments and gives "b:\".
            string url2 = item.Key.Remove((item.Key.Length - 1));
            int cont = url2.Count(x => x.Equals('/'));

            var list = url2.Split('/').ToList().ToList();
            // n slashes give n+1 segments, so index cont is always the last segment.
            list.RemoveAt(cont);
            var url = string.Join(@"\", list.ToArray());

            var final = string.IsNullOrEmpty(url) ? string.Empty : @"\";
            var urlCorreta = string.Format("{0}:{1}{2}{3}", item.BucketName, Path.DirectorySeparatorChar, url, final);

            return urlCorreta;
        }

        /// <summary>
        /// Turns a stored path into a slash-based key with one leading slash: "b:\x\y" becomes
        /// "\b:\x\y", then "/b/x/y".
        /// </summary>
        private static string TransformarCaminho(string path)
        {
            if (!path.StartsWith(@"\"))
                path = @"\" + path;

            return path.Replace(":", "").Replace(@"\", "/");
        }

        #region s3 Methods

        /// <summary>
        /// Trims leading backslashes, removes colons and turns backslashes into slashes, so
        /// "\pasta\a.pdf" deletes key "pasta/a.pdf". The new client replaces s3Client.
        /// </summary>
        private void ExcluirArquivo(string bucket, string nomeDoArquivo, string pUsuario, string pSenha)
        {
            try
            {
                s3Client = CriarInstanciaS3Client(pUsuario, pSenha);

                if (nomeDoArquivo.StartsWith(@"\"))
                {
                    nomeDoArquivo = nomeDoArquivo.TrimStart(new[] { '\\' });
                }
                string remoteKey = nomeDoArquivo.Replace(":", "").Replace(@"\", "/");

                var request = new DeleteObjectRequest
                {
                    BucketName = bucket,
                    Key = remoteKey
                };

                s3Client.DeleteObject(request);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Downloads through a TransferUtility built from the static credentials, normalising the
        /// key as ExcluirArquivo does. If opening or reading fails for any reason, the same key is
        /// tried once more with a leading slash, and only the second failure reaches the caller.
        /// Example: "\pasta\a.pdf" tries "pasta/a.pdf", then "/pasta/a.pdf".
        /// </summary>
        private static byte[] BaixarArquivo(string bucket, string path)
        {
            var transferUtility = new TransferUtility(Usuario, Senha);

            if (path.StartsWith(@"\"))
            {
                path = path.TrimStart(new[] { '\\' });
            }

            string remoteKey = path.Replace(":", "").Replace(@"\", "/");

            try
            {
                return ReadToEnd(transferUtility.OpenStream(bucket, remoteKey));
            }
            catch
            {
            }

            try
            {
                remoteKey = @"/" + remoteKey;

                return ReadToEnd(transferUtility.OpenStream(bucket, remoteKey));
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Uploads the bytes in one PutObject on a client that is disposed afterwards; the bucket
        /// must already exist. Backslashes become slashes and only one leading slash is removed,
        /// while colons stay, unlike in downloads and deletes: "\docs\x.pdf" becomes "docs/x.pdf".
        /// </summary>
        private static S3Response ArmazenarArquivo(byte[] arquivo, string bucket, string NomeCaminhoDoArquivo, string pUsuario, string pSenha)
        {
            try
            {
                using (var client = Login(pUsuario, pSenha))
                {
                    if (!VerificarSeBucketExiste(bucket, client))
                    {
                        throw new Exception("O bucket '" + bucket + "' não existe.");
                    }

                    var key = NomeCaminhoDoArquivo.Replace(@"\", "/");
                    if (key.StartsWith("/"))
                    {
                        key = key.Substring(1);
                    }

                    var stream = new MemoryStream(arquivo);

                    var request = new PutObjectRequest().WithBucketName(bucket).WithKey(key);
                    request.WithInputStream(stream);

                    // Envia os dados
                    return client.PutObject(request);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Matches the name case-insensitively against every bucket the credentials can list. A
        /// listing error is wrapped in a new exception that keeps the original as InnerException.
        /// </summary>
        private static bool VerificarSeBucketExiste(string bucketName, AmazonS3Client login)
        {
            try
            {
                return login.ListBuckets().Buckets.Any(b => b.BucketName.Equals(bucketName, StringComparison.OrdinalIgnoreCase));
            }
            catch (Exception ex)
            {
                throw new Exception("Erro ao verificar o bucket: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Reads a stream to its end into a byte array using a buffer that starts at 4096 bytes.
        /// When the buffer is full, one extra byte is read to tell end-of-stream from more data; if
        /// data remains, the buffer doubles and that byte is appended. Example: a 5000-byte stream
        /// fills 4096, the probe returns byte 4097, the buffer grows to 8192, the next read adds
        /// 903 bytes, and a copy trims the result to 5000.
        /// </summary>
        private static byte[] ReadToEnd(Stream stream)
        {
            long originalPosition = 0;

            // Seekable streams are read from position 0 and get their original position back in
            // finally; other streams are read from where they are.
            if (stream.CanSeek)
            {
                originalPosition = stream.Position;
                stream.Position = 0;
            }

            try
            {
                byte[] readBuffer = new byte[4096];

                int totalBytesRead = 0;
                int bytesRead;

                // Each read fills only the unused tail, so a full buffer with no extra byte asks
                // for zero bytes, gets 0 and ends the loop.
                while ((bytesRead = stream.Read(readBuffer, totalBytesRead, readBuffer.Length - totalBytesRead)) > 0)
                {
                    totalBytesRead += bytesRead;

                    if (totalBytesRead == readBuffer.Length)
                    {
                        int lastByte = stream.ReadByte();
                        if (lastByte != -1)
                        {
                            byte[] buffer = new byte[readBuffer.Length * 2];
                            Buffer.BlockCopy(readBuffer, 0, buffer, 0, readBuffer.Length);
                            Buffer.SetByte(buffer, totalBytesRead, (byte)lastByte);
                            readBuffer = buffer;
                            totalBytesRead++;
                        }
                    }
                }

                byte[] returnBuffer = readBuffer;
                // A stream that exactly fills the buffer, such as one of 4096 bytes, returns the
                // buffer itself without a copy.
                if (readBuffer.Length != totalBytesRead)
                {
                    returnBuffer = new byte[totalBytesRead];
                    Buffer.BlockCopy(readBuffer, 0, returnBuffer, 0, totalBytesRead);
                }
                return returnBuffer;

            }
            finally
            {
                if (stream.CanSeek)
                {
                    stream.Position = originalPosition;
                }
            }
        }

        /// <summary>
        /// Builds a client from key and secret without setting the TLS protocol the way
        /// CriarInstanciaS3Client does.
        /// </summary>
        private static AmazonS3Client Login(string pUsuario, string pSenha)
        {
            return new AmazonS3Client(new Amazon.Runtime.BasicAWSCredentials(pUsuario, pSenha));
        }

        #endregion
    }
}
