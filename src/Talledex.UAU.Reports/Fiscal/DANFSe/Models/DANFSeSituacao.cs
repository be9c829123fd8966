namespace Talledex.UAU.Reports.Fiscal.DANFSe.Models
{
    /// <summary>Status of a service invoice as the DANFSe shows it.</summary>
    public enum DANFSeSituacao
    {
        Normal = 0,
        Cancelada = 1,
        Substituida = 2
    }
}
