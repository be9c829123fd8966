namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces
{
    /// <summary>The settings of the AWS S3 storage.</summary>
    public interface IArmazenamentoAWSS3
    {
        bool isAtivo { get; set; }
        string AWSKey { get; set; }
        string AWSSecret { get; set; }
        string bucketName { get; set; }
        int TamanhoLimite { get; set; }
        bool isPadrao { get; set; }
        bool isRenomearArquivo { get; set; }
    }
}
