/*
 * AWS S3 variant of IConfiguracoesBase, adding key, secret and bucket settings, byte retrieval by
 * relative path, and bucket management. ObterRegioes and ObterBuckets leave the list element type
 * to the caller.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public interface IConfiguracoesAWSS3 : IConfiguracoesBase, IDisposable
	{
		string AWSKey { get; set; }

		string AWSSecret { get; set; }

		string BucketName { get; set; }

		bool IsRenomearArquivo { get; set; }

		byte[] DownLoadArquivo(string relativePath);

		List<T> ObterRegioes<T>();

		List<T> ObterBuckets<T>();

		bool CriarBucket(string nome, string regiao);

		bool ExcluirConfiguracao();

		bool ExisteAwsKeyAndAwsSecret();
	}
}
