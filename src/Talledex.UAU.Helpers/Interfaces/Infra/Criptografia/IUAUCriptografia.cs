namespace Talledex.UAU.Interfaces.Infra.Criptografia
{
    /// <summary>
    /// Entry point to the UAU ciphers: the deprecated DES routines and the AES one.
    /// </summary>
    public interface IUAUCriptografia
    {
        ICriptografiaDes AlgorithmDes { get; }

        ICriptografiaAes AlgorithmAes { get; }
    }
}
