namespace Talledex.UAU.Interfaces.Infra.Criptografia
{
    /// <summary>
    /// AES with the UAU keys: strings travel as hexadecimal text, objects as Base64.
    /// </summary>
    public interface ICriptografiaAes
    {
        string Encriptografar(string value);
        string Descriptografar(string value);

        string Encriptografar<T>(T value);
        T Descriptografar<T>(string value);
    }
}
