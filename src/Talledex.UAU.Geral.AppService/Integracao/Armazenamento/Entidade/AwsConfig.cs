using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces;

namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade
{
    /// <summary>
    /// Plain carrier of S3 settings for CarregarDados and GravarDados in the S3 service, which copy
    /// every property here except TamanhoLimite.
    /// </summary>
    internal class AwsConfig : IArmazenamentoAWSS3
    {
        public bool isAtivo { get; set; }
        public string AWSKey { get; set; }
        public string AWSSecret { get; set; }
        public string bucketName { get; set; }

        public int TamanhoLimite { get; set; }
        public bool isPadrao { get; set; }
        public bool isRenomearArquivo { get; set; }
    }
}
