/*
 * Stores, fetches, lists and deletes objects in one Amazon S3 bucket, turning Windows-style paths
 * such as "C:\docs\a.pdf" into S3 keys with slashes. The constructor loads key, secret and bucket
 * from the integration settings into static fields, so every instance and every static helper
 * reads the most recently loaded values. Each operation opens its own client through Login or
 * TransferUtility and disposes it when done. Listing reads the whole bucket with paged ListObjects
 * calls and builds ArquivoNuvem entries: folders from the directory part of each key, and files
 * from every object larger than zero bytes.
 */
using Amazon.S3;
using Amazon.S3.IO;
using Amazon.S3.Model;
using Amazon.S3.Transfer;
using Talledex.UAU.Infra.Arquivos.Interfaces;
using Talledex.UAU.Infra.Arquivos.Services.Integracao.Armazenamento;
using static Talledex.UAU.Repositorio.Integracao;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Talledex.UAU.Infra.Arquivos.Services
{
    public class GerenciadoraArquivosAWS3Service : IArquivoNuvemService
    {
        /// <summary>
        /// These three are static and set by the constructor; BaixarArquivo, DonwloadDeAquivos, the
        /// uploads, DeletarArquivo and the listings read them rather than per-instance values.
        /// </summary>
        public static string usuario;
        public static string senha;
        public static string bucket;

        public GerenciadoraArquivosAWS3Service()
        {
            using (Integracao.Armazenamento.GerenciadoraAWSS3Service service
                = new Integracao.Armazenamento.GerenciadoraAWSS3Service())
            {
                Interfaces.Integracao.Armazenamento.ConfigAWSS3 configAWS = service.CarregarDados(ChavesIntegracao.AnexoAWSS3);

                // With no settings found, the static fields keep whatever an earlier instance
                // stored, or null if none did.
                if (!(configAWS is null))
                {
                    usuario = configAWS.AWSKey;
                    senha = configAWS.AWSSecret;
                    bucket = configAWS.bucketName;
                }
            }
        }

        private void ExcluirArquivo(string bucket, string nomeDoArquivo, string pUsuario, string pSenha)
        {
            Amazon.S3.AmazonS3Client client = Login(pUsuario, pSenha);

            // Leading backslashes are removed and the drive colon dropped, so "\C:\docs\a.pdf"
            // becomes the key "C/docs/a.pdf", with no leading slash.
            if (nomeDoArquivo.StartsWith("\\"))
            {
                nomeDoArquivo = nomeDoArquivo.TrimStart('\\');
            }

            string key = nomeDoArquivo.Replace(":", "").Replace("\\", "/");

            DeleteObjectRequest request = new DeleteObjectRequest()
            {
                BucketName = bucket,
                Key = key
            };

            try
            {
                client.DeleteObject(request);
            }
            finally
            {
                client.Dispose();
            }
        }

        private List<ArquivoNuvem> Listar()
        {
            List<ArquivoNuvem> lstAtual = new List<ArquivoNuvem>();

            lstAtual.AddRange(ListarDiretorios());
            lstAtual.AddRange(ObterArquivos());
            return lstAtual;
        }

        /// <summary>
        /// Always returns a key starting with "/": "C:\docs\a.pdf" becomes "\C:\docs\a.pdf" and
        /// then "/C/docs/a.pdf".
        /// </summary>
        public static string TransformarCaminho(string path)
        {

            if (!path.StartsWith("\\"))
            { path = "\\" + path; }
            return path.Replace(":", "")
                .Replace("\\", "/");
        }

        /// <summary>
        /// The caller owns the returned client and must dispose it; each caller here does so in a
        /// finally block.
        /// </summary>
        public static AmazonS3Client Login(string pUsuario, string pSenha)
        {
            //Recebe os dados do login
            Amazon.Runtime.AWSCredentials AWSCredentials =
             new Amazon.Runtime.BasicAWSCredentials(pUsuario, pSenha);

            //Cria um cliente de caminho S3
            return new AmazonS3Client(AWSCredentials);
        }

        public static byte[] BaixarArquivo(string bucket, string path)
        {
            // Unlike the upload and delete helpers, the credentials come from the static fields;
            // only the bucket is a parameter.
            using (Amazon.S3.Transfer.TransferUtility transferUtility = new Amazon.S3.Transfer.TransferUtility(usuario, senha))
            {
                if (path.StartsWith("\\"))
                {
                    path = path.TrimStart('\\');
                }
                string key = path.Replace(":", "").Replace("\\", "/");
                // The key is first tried without a leading slash and, if opening fails for any
                // reason, again with "/" in front, so both "C/docs/a.pdf" and "/C/docs/a.pdf"
                // forms are found; a second failure propagates to the caller.
                try
                {
                    using (Stream stream = transferUtility.OpenStream(bucket, key))
                    {
                        return ReadToEnd(stream);
                    }
                }
                catch
                {
                    //nao existia \/ na frente tentar novamente adicionando
                }
                try
                {
                    key = "/" + key;

                    using (Stream stream = transferUtility.OpenStream(bucket, key))
                    {
                        return ReadToEnd(stream);
                    }
                }
                catch (Exception e)
                {
                    throw;
                }
            }
        }

        public static S3Response ArmazenarArquivo(string bucket, string NomeDoArquivo, string pUsuario, string pSenha)
        {
            Amazon.S3.AmazonS3Client client = Login(pUsuario, pSenha);
            //Carrega um objeto para dentro do bucket
            try
            {
                string vArquivoNoServidor = string.Empty;
                // The last backslash-separated segment containing a dot becomes the key, since the
                // pattern's letter run may be empty; "C:\temp\rel.pdf" gives the key "rel.pdf",
                // dropping the folders. Only a path with no dotted segment falls back to
                // TransformarCaminho.
                foreach (string item in NomeDoArquivo.Split('\\'))
                {

                    if (System.Text.RegularExpressions.Regex.Matches(item, @"(\.([a-z]*))").Count > 0)
                    {
                        vArquivoNoServidor = item;
                    }
                }

                string key = string.Empty;
                if (vArquivoNoServidor != string.Empty)
                {
                    key = vArquivoNoServidor;
                }
                else
                {
                    key = TransformarCaminho(NomeDoArquivo);
                }

                PutObjectRequest request = new PutObjectRequest();

                // The object body is read from the local file at the full path NomeDoArquivo,
                // whatever key was chosen.
                request
                    .WithBucketName(bucket)
                    .WithFilePath(NomeDoArquivo)
                    .WithKey(key);

                return client.PutObject(request);
            }
            finally
            {
                client.Dispose();
            }
        }

        public static S3Response ArmazenarArquivo(string bucket, string nomeDoArquivo, string keyPath, string pUsuario, string pSenha)
        {
            Amazon.S3.AmazonS3Client client = Login(pUsuario, pSenha);

            try
            {
                // Here the caller picks the key; only backslashes become slashes, so
                // "anexos\rel.pdf" is stored as "anexos/rel.pdf", with no colon removal and no
                // leading slash added.
                keyPath = keyPath.Replace("\\", "/");

                PutObjectRequest request = new PutObjectRequest();

                request.WithBucketName(bucket).WithFilePath(nomeDoArquivo).WithKey(keyPath);

                return client.PutObject(request);
            }
            finally
            {
                client.Dispose();
            }
        }

        /// <summary>
        /// Copies from the stream's current position to its end in 16 KB chunks; unlike ReadToEnd
        /// it does not rewind first.
        /// </summary>
        public static byte[] LerStream(Stream responseStream)
        {
            byte[] buffer = new byte[16 * 1024];
            using (MemoryStream ms = new MemoryStream())
            {
                int read;
                while ((read = responseStream.Read(buffer, 0, buffer.Length)) > 0)
                {
                    ms.Write(buffer, 0, read);
                }
                return ms.ToArray();
            }
        }

        public byte[] DonwloadDeAquivos(string path)
        {
            try
            {
                return BaixarArquivo(bucket, path);
            }
            catch (Exception e)
            {
                throw;
            }
        }

        public string RetornaNomeBucker()
        {
            try
            {
                return bucket;
            }
            catch (Exception e)
            {
                throw;
            }
        }


        /// <summary>
        /// Both overloads catch every exception from the upload and report it only as false, so the
        /// cause is not passed on.
        /// </summary>
        public bool UploadDeArquivos(string NomeDoArquivo)
        {
            try
            {
                ArmazenarArquivo(bucket, NomeDoArquivo, usuario, senha);

                return true;
            }
            catch (Exception e)
            {
                return false;
            }
        }

        public bool UploadDeArquivos(string nomeDoArquivo, string keyPath)
        {
            try
            {
                ArmazenarArquivo(bucket, nomeDoArquivo, keyPath, usuario, senha);

                return true;
            }
            catch (Exception e)
            {
                return false;
            }
        }

        /// <summary>
        /// Directories come before files in the result, and the bucket is listed twice, once for
        /// each part.
        /// </summary>
        public List<ArquivoNuvem> ListarArquivos()
        {
            try
            {
                return Listar();
            }
            catch (Exception)
            {

                throw;
            }

        }

        public List<ArquivoNuvem> ListarDiretorios()
        {
            AmazonS3Client client = Login(usuario, senha);
            List<ArquivoNuvem> lst = new List<ArquivoNuvem>();

            ListObjectsRequest request = new ListObjectsRequest();
            request.BucketName = bucket;

            // ListObjects results are read page by page until the whole bucket is listed.
            List<S3Object> ListaObjets;
            try
            {
                ListaObjets = ListarObjetos(client, request);
            }
            finally
            {
                client.Dispose();
            }

            lst.AddRange(ObterDiretorios(ListaObjets));
            return lst;
        }

        /// <summary>
        /// Pages through the listing by setting Marker to the last key of each page, which changes
        /// the caller's request object. The loop stops when a page is not truncated or comes back
        /// empty, so an empty page never repeats the same request.
        /// </summary>
        private static List<S3Object> ListarObjetos(AmazonS3Client client, ListObjectsRequest request)
        {
            List<S3Object> objetos = new List<S3Object>();
            ListObjectsResponse resposta;
            do
            {
                resposta = client.ListObjects(request);
                objetos.AddRange(resposta.S3Objects);
                if (resposta.S3Objects.Count > 0)
                {
                    request.Marker = resposta.S3Objects.Last().Key;
                }
            } while (resposta.IsTruncated && resposta.S3Objects.Count > 0);
            return objetos;
        }

        private string ObterParentDiretorio(string bucketName, string key)
        {
            // Example on Windows: key "docs\rel" gives pai "docs" and "bucket:\docs\"; a top-level
            // key "docs" gives an empty pai and just "bucket:\", with no second separator.
            string pai = Path.GetDirectoryName(key)?.TrimStart(Path.DirectorySeparatorChar);
            string ultimaparede = string.IsNullOrEmpty(pai) ? string.Empty : @"\";
            return $"{bucketName}:{Path.DirectorySeparatorChar}{pai}{ultimaparede}";
        }

        private List<ArquivoNuvem> ObterDiretorios(List<S3Object> listaObjects)
        {
            List<ArquivoNuvem> lst = new List<ArquivoNuvem>();

            // Each object contributes only the folder directly holding it, so on Windows
            // "docs/rel/a.pdf" adds "bucket:\docs\rel\" named "rel"; duplicates are skipped by
            // NomeCompleto, and keys at the bucket root, whose directory part is empty or a lone
            // separator, add nothing.
            foreach (S3Object item in listaObjects)
            {
                string key = Path.GetDirectoryName(item.Key.Replace('/', Path.DirectorySeparatorChar));
                string fullname = $"{item.BucketName}:{Path.DirectorySeparatorChar}{key}{Path.DirectorySeparatorChar}";

                if (!lst.Exists(x => x.NomeCompleto == fullname) && key != "\\" && key != "")
                {
                    lst.Add(new ArquivoNuvem()
                    {
                        Nome = key.Split(Path.DirectorySeparatorChar).LastOrDefault(),
                        NomeCompleto = fullname,
                        Tamanho = "0",
                        Tipo = "Diretorio",
                        Extencao = string.Empty,
                        isArquivo = false,
                        Parent = ObterParentDiretorio(item.BucketName, key)
                    });
                }
            }

            return lst;
        }

        private List<ArquivoNuvem> ObterArquivos()
        {
            AmazonS3Client client = Login(usuario, senha);
            List<ArquivoNuvem> lst = new List<ArquivoNuvem>();

            ListObjectsRequest request = new ListObjectsRequest();
            request.BucketName = bucket;

            List<S3Object> ListaObjets;
            try
            {
                // Only objects with Size above zero become file entries; a zero-byte object,
                // whatever its key, is never listed as a file.
                ListaObjets = ListarObjetos(client, request)
                                               .Where(x => x.Size > 0)
                                               .ToList();
            }
            finally
            {
                client.Dispose();
            }

            lst.AddRange
            (
                ListaObjets.Select(item => new ArquivoNuvem()
                {
                    Nome = ObterNomeDiretorio(item),
                    NomeCompleto = ObterNomeCompleto(item),
                    Tamanho = item.Size.ToString(),
                    Tipo = "Arquivo",
                    Extencao = item.Key.Split('/').Last().Contains(".") ? item.Key.Split('.').LastOrDefault() : string.Empty,
                    isArquivo = true,
                    Parent = ObterParent(item),
                })
            );
            return lst;
        }

        private string ObterNomeCompleto(S3Object item)
        {
            string key = item.Key;
            // Leading slashes are removed before conversion, so "/docs/a.pdf" and "docs/a.pdf"
            // both give "bucket:\docs\a.pdf" on Windows.
            if (key.Substring(0, 1) == @"/")
            {
                key = key.TrimStart('/');
            }
            return $"{item.BucketName}:{Path.DirectorySeparatorChar}{key.Replace('/', Path.DirectorySeparatorChar)}";
        }

        private string ObterNomeDiretorio(S3Object item)
        {
            // A trailing slash is dropped first, so "docs/rel/" yields "rel" rather than an empty
            // name.
            string key = item.Key.EndsWith("/") ? item.Key.Remove(item.Key.Length - 1) : item.Key;
            List<string> lst = key.Split('/').ToList();
            return lst.LastOrDefault();
        }

        private string ObterParent(S3Object item)
        {
            // The last character is cut and the segment after the last slash removed:
            // "docs/rel/a.pdf" becomes "docs/rel/a.pd", has two slashes, splits into three parts,
            // loses part two and gives "bucket:\docs\rel\"; a root key such as "a.pdf" gives
            // "bucket:\".
            string path = item.Key.Remove(item.Key.Length - 1);
            int posicaoUltimoDiretorio = path.Count(x => x.Equals('/'));
            List<string> lstParticoes = path.Split('/').ToList();
            lstParticoes.RemoveAt(posicaoUltimoDiretorio);

            string montaDiretorio = string.Join(@"\", lstParticoes.ToArray());

            string ultimaparede = string.IsNullOrEmpty(montaDiretorio) ? string.Empty : @"\";
            return $"{item.BucketName}:{Path.DirectorySeparatorChar}{montaDiretorio}{ultimaparede}";
        }

        public void DeletarArquivo(string NomeDoArquivo)
        {
            try
            {
                ExcluirArquivo(bucket, NomeDoArquivo, usuario, senha);
            }
            catch (Exception e)
            {
                throw;
            }
        }

        /// <summary>
        /// Rewinds a seekable stream, reads all of it and restores the original position
        /// afterwards; a non-seekable stream is read from where it stands.
        /// </summary>
        public static byte[] ReadToEnd(System.IO.Stream stream)
        {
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

                    // When the 4096-byte buffer fills, one extra byte is read to test for more
                    // data; if there is some, the buffer doubles to 8192, the byte is stored at
                    // index 4096 and reading continues. If not, the next Read asks for zero bytes,
                    // returns 0 and ends the loop.
                    if (totalBytesRead == readBuffer.Length)
                    {
                        int nextByte = stream.ReadByte();
                        if (nextByte != -1)
                        {
                            byte[] temp = new byte[readBuffer.Length * 2];
                            Buffer.BlockCopy(readBuffer, 0, temp, 0, readBuffer.Length);
                            Buffer.SetByte(temp, totalBytesRead, (byte)nextByte);
                            readBuffer = temp;
                            totalBytesRead++;
                        }
                    }
                }

                byte[] buffer = readBuffer;
                // The result is trimmed to the bytes actually read, so a 5000-byte stream returns
                // 5000 bytes from an 8192-byte buffer.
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

        /// <summary>
        /// Uses the credentials passed in, not the static ones; path only has leading backslashes
        /// removed before being given to S3FileInfo, with no colon or separator conversion here.
        /// </summary>
        public bool ArquivoExiste(string bucket, string arquivo, string path, string usuario, string senha)
        {
            using (AmazonS3 amazonS3 = Amazon.AWSClientFactory.CreateAmazonS3Client(usuario, senha))
            {
                string dir = path.StartsWith("\\") ? path.TrimStart('\\') : path;

                S3FileInfo s3FileInfo = new S3FileInfo(amazonS3, bucket, dir);
                if (s3FileInfo.Exists)
                {
                    return true;
                }
                return false;
            }
        }
    }
}
