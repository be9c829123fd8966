/*
 * Stores, lists, downloads and deletes files in one S3 bucket whose key pair and name are read
 * from the AnexoAWSS3 integration settings when an instance is built. These values live in static
 * fields, so every instance and static helper uses whichever settings were loaded last.
 * Windows-style paths become object keys by dropping colons and turning backslashes into slashes.
 * Listings go the other way, describing folders and files as Arquivo entries with URLs like
 * bucket:\folder\name. Upload methods report failure as false; download, listing and deletion let
 * exceptions reach the caller.
 */
namespace Talledex.UAU.Infra.Arquivos.Services 
{
    using Amazon.S3.IO;
    using Talledex.UAU.Infra.Arquivos.Interfaces;
    using Talledex.UAU.Infra.Arquivos.Services.Integracao.Armazenamento;
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Text.RegularExpressions;
    using Amazon;
    using Amazon.S3;
    using Amazon.S3.Model;
    using Amazon.S3.Transfer;
    using Amazon.Runtime;

    public class StorageAwsS3Service : IStorageService
    {
        /// <summary>
        /// Shared by all instances and by the static helpers, and overwritten by each constructor
        /// call.
        /// </summary>
        public static string usuario;
        public static string senha;
        public static string bucket;

        public StorageAwsS3Service()
        {
            using (GerenciadoraAWSS3Service gerenciadora = new GerenciadoraAWSS3Service())
            {
                // If the service has no settings, CarregarDados returns null and the next line
                // throws NullReferenceException.
                var bs = gerenciadora.CarregarDados(Repositorio.Integracao.ChavesIntegracao.AnexoAWSS3);
                usuario = bs.AWSKey;
                senha = bs.AWSSecret;
                bucket = bs.bucketName;
            }
        }

        private void ExcluirArquivo(string bucket, string nomeDoArquivo, string pUsuario, string pSenha)
        {
            AmazonS3Client client = Login(pUsuario, pSenha);
            // Leading backslashes are removed so the key has no leading slash: \C:\docs\a.pdf
            // becomes C/docs/a.pdf.
            if (nomeDoArquivo.StartsWith("\\"))
            {
                nomeDoArquivo = nomeDoArquivo.TrimStart(new char[] { '\\' });
            }
            string keyName = nomeDoArquivo.Replace(":", "").Replace(@"\", @"/");
            DeleteObjectRequest request = new DeleteObjectRequest()
            {
                BucketName = bucket,
                Key = keyName
            };
            client.DeleteObject(request);
        }

        private List<Arquivo> Listar()
        {
            List<Arquivo> list = new List<Arquivo>();
            // Directories come first, then files, each from its own listing request.
            list.AddRange(this.ListarDiretorios());
            list.AddRange(this.ObterArquivos());
            return list;
        }

        /// <summary>
        /// Unlike the other conversions, this one keeps a leading slash: docs\a.pdf becomes
        /// \docs\a.pdf and then /docs/a.pdf, and C:\x becomes /C/x.
        /// </summary>
        public static string TransformarCaminho(string path)
        {
            if (!path.StartsWith("\\"))
            {
                path = "\\" + path;
            }
            return path.Replace(":", "").Replace(@"\", @"/");
        }

        /// <summary>
        /// Builds a new client on each call from the given key pair; disposing it is left to the
        /// caller.
        /// </summary>
        public static AmazonS3Client Login(string pUsuario, string pSenha)
        {
            return new AmazonS3Client(new BasicAWSCredentials(pUsuario, pSenha));
        }


        /// <summary>
        /// Uses the static bucket and credentials loaded by the constructor; exceptions are
        /// rethrown unchanged.
        /// </summary>
        public byte[] DonwloadDeAquivos(string path)
        {
            try
            {
                return BaixarArquivo(bucket, path);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public bool UploadDeArquivos(string NomeDoArquivo)
        {
            try
            {
                // ArmazenarArquivo derives the key from the local file name; any exception becomes
                // false.
                ArmazenarArquivo(bucket, NomeDoArquivo, usuario, senha);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public bool UploadDeArquivos(string nomeDoArquivo, string keyPath)
        {
            try
            {
                // Stores the local file under keyPath, with backslashes converted to slashes.
                ArmazenarArquivo(bucket, nomeDoArquivo, keyPath, usuario, senha);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public bool UploadDeArquivos(byte[] arquivo, string nomeDoArquivo, string keyPath)
        {
            try
            {
                // Uploads the bytes under a key made from nomeDoArquivo, with backslashes
                // converted to slashes.
                ArmazenarArquivo(arquivo, bucket, nomeDoArquivo, usuario, senha);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public static byte[] BaixarArquivo(string bucket, string path)
        {
            // Credentials come from the static fields, whatever bucket is passed in.
            TransferUtility transferUtility = new TransferUtility(usuario, senha);

            if (path.StartsWith("\\"))
            {
                path = path.TrimStart(new char[] { '\\' });
            }

            string keyName = path.Replace(":", "").Replace(@"\", @"/");

            // First tries the key without a leading slash; any error here is ignored so the second
            // form can be tried.
            try
            {
                return ReadToEnd(transferUtility.OpenStream(bucket, keyName));
            }
            catch { }

            try
            {
                // Second try with a leading slash, which matches keys like those built by
                // TransformarCaminho; if this also fails, the exception reaches the caller.
                keyName = @"/" + keyName;
                return ReadToEnd(transferUtility.OpenStream(bucket, keyName));
            }
            catch (Exception)
            {
                throw;
            }
        }

        private static Amazon.S3.Model.S3Response ArmazenarArquivo(string bucket, string NomeDoArquivo, string pUsuario, string pSenha)
        {
            AmazonS3Client client = Login(pUsuario, pSenha);
            try
            {
                // The name is split on backslashes. Any segment containing a dot counts, because
                // [a-z]* may match nothing, and the last such segment becomes the key.
                var splitted = NomeDoArquivo.Split(new char[] { '\\' });
                var keyPath = string.Empty;
                foreach (string key in splitted)
                {
                    if (Regex.Matches(key, "(\\.([a-z]*))").Count > 0)
                    {
                        keyPath = key;
                    }
                }

                var keyName = string.Empty;
                // Example: C:\docs\a.pdf has the dotted segment a.pdf, so the key is a.pdf;
                // C:\docs\relatorio has none, so TransformarCaminho turns it into
                // /C/docs/relatorio.
                if (keyPath != string.Empty)
                {
                    keyName = keyPath;
                }
                else
                {
                    keyName = TransformarCaminho(NomeDoArquivo);
                }

                PutObjectRequest request = new PutObjectRequest();
                // The object body is read from the local file at NomeDoArquivo.
                request.WithBucketName(bucket).WithFilePath(NomeDoArquivo).WithKey(keyName);

                return client.PutObject(request);
            }
            finally
            {
                // The client is disposed whether the upload succeeds or throws.
                client.Dispose();
            }
        }

        private static Amazon.S3.Model.S3Response ArmazenarArquivo(string bucket, string nomeDoArquivo, string keyPath, string pUsuario, string pSenha)
        {
            AmazonS3Client client = Login(pUsuario, pSenha);
            try
            {
                // Only backslashes are converted; colons in keyPath are kept.
                keyPath = keyPath.Replace(@"\", @"/");
                PutObjectRequest request = new PutObjectRequest();
                request.WithBucketName(bucket).WithFilePath(nomeDoArquivo).WithKey(keyPath);
                return client.PutObject(request);
            }
            finally
            {
                client.Dispose();
            }
        }

        private static Amazon.S3.Model.S3Response ArmazenarArquivo(byte[] arquivo, string bucket, string NomeDoArquivo, string pUsuario, string pSenha)
        {
            AmazonS3Client client = Login(pUsuario, pSenha);
            try
            {
                string keyPath = NomeDoArquivo.Replace(@"\", @"/"); 
                PutObjectRequest request = new PutObjectRequest();
                // The byte array is wrapped as the request's input stream.
                MemoryStream ms = new MemoryStream(arquivo);
                request.WithBucketName(bucket).WithKey(keyPath).WithInputStream(ms);
                return client.PutObject(request);
            }
            finally
            {
                client.Dispose();
            }
        }

        /// <summary>
        /// Copies the stream in 16384-byte chunks until Read returns 0 and returns every byte read;
        /// the stream's position is not reset.
        /// </summary>
        public static byte[] LerStream(Stream responseStream)
        {
            byte[] buffer = new byte[0x4000];
            using (MemoryStream stream = new MemoryStream())
            {
                int count;
                while ((count = responseStream.Read(buffer, 0, buffer.Length)) > 0)
                {
                    stream.Write(buffer, 0, count);
                }
                return stream.ToArray();
            }
        }
        
        public List<Arquivo> ListarArquivos()
        {
            try
            {
                return this.Listar();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Folders are derived from the key paths of the objects returned by a single listing of
        /// the bucket.
        /// </summary>
        public List<Arquivo> ListarDiretorios()
        {
            AmazonS3Client s3Client = Login(usuario, senha);
            List<Arquivo> lstret = new List<Arquivo>();
            ListObjectsRequest request = new ListObjectsRequest();
            request.BucketName = bucket;
            var objects = s3Client.ListObjects(request).S3Objects;
			lstret.AddRange(this.ObterDiretorios(objects));
            return lstret;
        }

        public List<Arquivo> ListarDiretorios(string pasta)
        {
            AmazonS3Client s3Client = Login(usuario, senha);
            List<Arquivo> lstret = new List<Arquivo>();
            ListObjectsRequest request = new ListObjectsRequest();
            request.BucketName = bucket;
            if (!string.IsNullOrEmpty(pasta))
            {
                request.Prefix = pasta.Replace(Path.DirectorySeparatorChar, '/');
            }

            List<S3DirectoryInfo> ListaDeDiretorios = new List<S3DirectoryInfo>();

            // S3DirectoryInfo lists the subfolders of pasta, or of the bucket root when pasta is
            // null or empty.
            if (!string.IsNullOrEmpty(pasta))
            {
                ListaDeDiretorios = new S3DirectoryInfo(s3Client, bucket, pasta).GetDirectories().ToList();
            }
            else
            {
                ListaDeDiretorios = new S3DirectoryInfo(s3Client, bucket).GetDirectories().ToList();
            }

            // Drops any entry whose Url equals bucket:\pasta\, the folder being listed itself.
            return ObterDiretoriosS3DirectoryInfo(ListaDeDiretorios).Where((x) => { return x.Url != string.Format("{0}:{1}{2}{3}", bucket, Path.DirectorySeparatorChar, pasta, Path.DirectorySeparatorChar); }).ToList();
        }

        private List<Arquivo> ObterDiretoriosS3DirectoryInfo(List<S3DirectoryInfo> listaObjects)
        {
            List<Arquivo> lstret = new List<Arquivo>();
            foreach (var item in listaObjects)
            {
                // Takes the parent of the full name after slashes become backslashes; a result of
                // \ or empty text means a root entry, which is skipped.
                string NomeDoDiretorio = System.IO.Path.GetDirectoryName(item.FullName.Replace('/', System.IO.Path.DirectorySeparatorChar));

                // An entry with a Url already in the list is not added again.
                if (!lstret.Exists((x) => x.Url == item.FullName))
                {
                    if (NomeDoDiretorio != "\\" && NomeDoDiretorio != "")
                    {
                        Arquivo arquivo = new Arquivo();
                        arquivo.Nome = NomeDoDiretorio.Split(Path.DirectorySeparatorChar).LastOrDefault();
                        arquivo.Url = item.FullName;
                        arquivo.Tamanho = "0";
                        arquivo.Tipo = "Diretorio";
                        arquivo.Extencao = string.Empty;
                        arquivo.isArquivo = false;
                        arquivo.Parent = ObterParentS3DirectoryInfo(item);
                        lstret.Add(arquivo);
                    }
                }
            }
            return lstret;
        }

        private string ObterParentS3DirectoryInfo(S3DirectoryInfo item)
        {
            // Same steps as ObterParent, applied to FullName: drops the last character and the
            // last slash-separated segment, then rejoins the rest with backslashes.
            var NomeCompleto = item.FullName.Remove(item.FullName.Length - 1);
            var quantidade = NomeCompleto.Count((x) => { return x.Equals('/'); });
            var split = NomeCompleto.Split('/').ToList();
            split.RemoveAt(quantidade);
            string diretorio = string.Join(@"\", split.ToArray());
            string barraDoFinal = string.IsNullOrEmpty(diretorio) ? string.Empty : @"\";

            return string.Format("{0}:{1}{2}{3}", item.Bucket.Name, Path.DirectorySeparatorChar, diretorio, barraDoFinal);
        }

        private List<Arquivo> ObterDiretorios(List<S3Object> listaObjects)
        {
            List<Arquivo> lstret = new List<Arquivo>();
            foreach (var item in listaObjects)
            {
                // Example: key docs/sub/a.pdf gives docs\sub, Url bucket:\docs\sub\ and Nome sub.
                // A root key a.pdf gives empty text and /a.pdf gives \, and both are skipped. Only
                // the folder that directly holds each key is added.
                string NomeDoDiretorio = System.IO.Path.GetDirectoryName(item.Key.Replace('/', System.IO.Path.DirectorySeparatorChar));

                string fullname = string.Format(@"{0}:{1}{2}{3}", item.BucketName, Path.DirectorySeparatorChar, NomeDoDiretorio, Path.DirectorySeparatorChar);

                // Several keys in the same folder produce a single entry, because a Url already
                // present is skipped.
                if (!lstret.Exists((x) => x.Url == fullname))
                {
                    if (NomeDoDiretorio != "\\" && NomeDoDiretorio != "")
                    {
                        Arquivo arquivo = new Arquivo();
                        arquivo.Nome = NomeDoDiretorio.Split(Path.DirectorySeparatorChar).LastOrDefault();
                        arquivo.Url = fullname;
                        arquivo.Tamanho = "0";
                        arquivo.Tipo = "Diretorio";
                        arquivo.Extencao = string.Empty;
                        arquivo.isArquivo = false;
                        arquivo.Parent = ObterParent(item);
                        lstret.Add(arquivo);
                    }
                }
            }
            return lstret;
        }

        private List<Arquivo> ObterArquivos()
        {
            AmazonS3Client s3Client = Login(usuario, senha);
            List<Arquivo> lstret = new List<Arquivo>();
            ListObjectsRequest request = new ListObjectsRequest();
            request.BucketName = bucket;

            // Only objects larger than zero bytes are treated as files, so zero-byte keys such as
            // folder markers are left out.
            var filtro = s3Client.ListObjects(request).S3Objects.Where((x) => { return x.Size > 0; }).ToList();
            lstret.AddRange(filtro.Select((item) =>
            {
                Arquivo arquivo = new Arquivo();
                arquivo.Nome = ObterNomeDiretorio(item);
                arquivo.Url = ObterNomeCompleto(item);
                arquivo.Tamanho = item.Size.ToString();
                arquivo.Tipo = "Arquivo";
                // Text after the key's last dot; a key with no dot yields the whole key.
                arquivo.Extencao = item.Key.Split('.').LastOrDefault();
                arquivo.isArquivo = true;
                arquivo.Parent = this.ObterParent(item);
                return arquivo;
            }));

            return lstret;
        }

        private string ObterNomeCompleto(S3Object item)
        {
            var temp = item.Key;
            // Leading slashes are removed, so docs/a.pdf and /docs/a.pdf both give
            // bucket:\docs\a.pdf.
            if (temp.Substring(0, 1) == "/")
            {
                temp = temp.TrimStart(new char[] { '/' });
            }

            return string.Format("{0}:{1}{2}", item.BucketName, Path.DirectorySeparatorChar, temp.Replace('/', Path.DirectorySeparatorChar));
        }

        private string ObterNomeDiretorio(S3Object item)
        {
            // Drops the key's last character, then takes the text after the final slash; for a
            // folder marker such as docs/sub/ this yields sub.
            var chaveSemUltimoCaractere = item.Key.Remove(item.Key.Length - 1);
            var partes = chaveSemUltimoCaractere.Split('/');
            var listaDePartes = partes.ToList();
            return listaDePartes.LastOrDefault();
        }

        private string ObterParent(S3Object item)
        {
            // Splitting on n slashes gives n+1 parts, so index quantidade is the last part.
            // Example: docs/sub/a.pdf becomes docs/sub/a.pd with two slashes; removing part 2
            // leaves docs and sub, giving bucket:\docs\sub\. Folder marker docs/sub/ gives
            // bucket:\docs\, and docs/ gives bucket:\.
            var NomeCompleto = item.Key.Remove(item.Key.Length - 1);
            var quantidade = NomeCompleto.Count((x) => { return x.Equals('/'); });
            var split = NomeCompleto.Split('/').ToList();
            split.RemoveAt(quantidade);
            string diretorio = string.Join(@"\", split.ToArray());
            string barraDoFinal = string.IsNullOrEmpty(diretorio) ? string.Empty : @"\";

            return string.Format("{0}:{1}{2}{3}", item.BucketName, Path.DirectorySeparatorChar, diretorio, barraDoFinal);
        }

        public void DeletarArquivo(string NomeDoArquivo)
        {
            try
            {
                // Uses the static bucket and credentials; errors are rethrown.
                ExcluirArquivo(bucket, NomeDoArquivo, usuario, senha);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public static byte[] ReadToEnd(Stream stream)
        {
            // A seekable stream is read from the start and restored to its old position in
            // finally; any other stream is read from where it stands.
            long originalPosition = 0;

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

                while ((bytesRead = stream.Read(readBuffer, totalBytesRead, readBuffer.Length - totalBytesRead)) > 0)
                {
                    totalBytesRead += bytesRead;

                    // When the buffer is full, one more byte is probed. If it exists, the buffer
                    // doubles and that byte is appended; otherwise the next Read gets a zero count
                    // and the loop ends. Example: a 5000-byte stream fills 4096, the probe grows
                    // the buffer to 8192 with 4097 read, then 903 more follow.
                    if (totalBytesRead == readBuffer.Length)
                    {
                        int nextByte = stream.ReadByte();
                        if (nextByte != -1)
                        {
                            var temp = new byte[readBuffer.Length * 2];
                            Buffer.BlockCopy(readBuffer, 0, temp, 0, readBuffer.Length);
                            Buffer.SetByte(temp, totalBytesRead, (byte)nextByte);
                            readBuffer = temp;
                            totalBytesRead++;
                        }
                    }
                }

                byte[] buffer = readBuffer;

                // Trims to the bytes actually read, so the 5000-byte case returns 5000 bytes; a
                // buffer filled exactly is returned as it is.
                if (readBuffer.Length != totalBytesRead)
                {
                    buffer = new byte[totalBytesRead];
                    Buffer.BlockCopy(readBuffer, 0, buffer, 0, totalBytesRead);
                }
                return buffer;
            }
            finally
            {
                if (stream.CanSeek)
                {
                    stream.Position = originalPosition;
                }
            }
        }

        public bool ArquivoExiste(string bucket, string arquivo, string path, string usuario, string senha)
        {
            // Uses the key pair and bucket passed in rather than the static settings, and disposes
            // the client at the end.
            using (var s3Client = Amazon.AWSClientFactory.CreateAmazonS3Client(usuario, senha))
            {
                // Only leading backslashes are removed; backslashes inside the path stay in the
                // key, unlike the upload and download methods.
                path = path.StartsWith(@"\") ? path.TrimStart('\\') : path;

                var s3FileInfo = new Amazon.S3.IO.S3FileInfo(s3Client, bucket, path);

                if (s3FileInfo.Exists)
                {
                    return true;
                }

                return false;
            }
        }
    }
}
