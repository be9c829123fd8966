using System.Text;

namespace Talledex.UAU.Criptografia.Constantes
{
    static class Chaves
    {
        /// <summary>
        ///  Algoritmo DES
        ///  Valores internos do UAU usados na Criptografia
        ///  Nnnca alterar estes valores - esta DEPRECATED este algoritmo
        /// </summary>
        public static byte[] IVPORTALUAU = new byte[8] { 0, 0, 0, 0, 0, 0, 0, 0 };

        public static byte[] keyPORTALUAU = Encoding.UTF8.GetBytes("KEYPORT1");

        public static byte[] keyUsrUAU = Encoding.UTF8.GetBytes("KEYUSR01");

        public static byte[] keysenhasUAUBD1 = Encoding.UTF8.GetBytes("KEYBD001");

        public static byte[] keysenhasUAUBD2 = Encoding.UTF8.GetBytes("KEYBD002");

        /// <summary>
        /// Algoritmo DES - PRIVATE KEY - Nnnca alterar este valor - esta DEPRECATED este algoritmo
        /// </summary>
        public static string keySenhaUAU = "PLACEHOLDER_KEY_SENHA_00000000";

        /// <summary>
        /// Algoritmo AES - PRIVATE KEY - Nnnca alterar este valor - esta DEPRECATED este algoritmo
        /// </summary>
        public static string keySenhaSMTP = "PLACEHOLDER_KEY_SENHA_SMTP";

        /// <summary>
        /// Algoritmo AES - Valores internos do UAU usados na Criptografia
        /// Nnnca alterar estes valores - esta DEPRECATED este algoritmo
        /// </summary>
        public static string keyCHAVE_KEY = @"AAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAA=";

        /// <summary>
        /// Algoritmo AES - Valores internos do UAU usados na Criptografia
        /// Nnnca alterar estes valores - esta DEPRECATED este algoritmo
        /// </summary>
        public static string keyCHAVE_IV = @"AAAAAAAAAAAAAAAAAAAAAA==";

    }
}
