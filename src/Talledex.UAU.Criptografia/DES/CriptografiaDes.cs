/*
 * Encrypts and decrypts strings with DES, and also holds two legacy password routines and SMTP
 * helpers that use AES. The named public methods pair fixed key and IV arrays from Chaves with the
 * private CriptografaDES and DesCriptografaDES. Those methods UTF-8 encode the text, run it
 * through a CryptoStream and return Base64, so a decrypt method only reverses an encrypt method
 * that used the same key pair. The SMTP methods delegate to the AES implementation resolved
 * through FabricaServicos.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using Talledex.UAU.Criptografia.Constantes;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Microsoft.VisualBasic;


namespace Talledex.UAU.Criptografia.DES
{
    internal class CriptografiaDes : ICriptografiaDes
    {
        public string CriptografaDES(string Valor, string Chave1, string chave2)
        {
            try
            {
                // The key and IV are the UTF-8 bytes of the given strings. DES needs exactly 8
                // bytes for each, so 8 ASCII characters fit, while accented characters can encode
                // to more bytes and be rejected.
                byte[] chaveiv = Encoding.UTF8.GetBytes(chave2);
                byte[] chaveKEY = Encoding.UTF8.GetBytes(Chave1);

                return CriptografaDES(Valor, chaveKEY, chaveiv);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string DesCriptografaDES(string Valor, string Chave1, string chave2)
        {
            byte[] chaveiv = Encoding.UTF8.GetBytes(chave2);
            byte[] chaveKEY = Encoding.UTF8.GetBytes(Chave1);

            return DesCriptografaDES(Valor, chaveKEY, chaveiv);
        }

        public string CriptografaPortalUAU(string Valor)
        {
            return CriptografaDES(Valor, Chaves.keyPORTALUAU, Chaves.IVPORTALUAU);
        }

        public string CriptografaGerModulosUAU(string Valor)
        {
            return CriptografaDES(Valor, Chaves.keyUsrUAU, Chaves.IVPORTALUAU);
        }


        public string DesCriptografaGerSegurancaUAU(string Valor)
        {
            // Uses the same key pair as DesCriptografaSenhasUAUBD, so the two methods return the
            // same result for the same input.
            return DesCriptografaDES(Valor, Chaves.keysenhasUAUBD1, Chaves.keysenhasUAUBD2);
        }

        public string CriptografaGerSegurancaUAU(string Valor)
        {
            return CriptografaDES(Valor, Chaves.keysenhasUAUBD1, Chaves.keysenhasUAUBD2);
        }

        public string DesCriptografaGerModulosUAU(string Valor)
        {
            // Shares its IV array with the Portal methods but uses a different key, so Portal
            // values and module values can't be decrypted with each other's method.
            return DesCriptografaDES(Valor, Chaves.keyUsrUAU, Chaves.IVPORTALUAU);
        }

        public string DesCriptografaSenhasUAUBD(string Valor)
        {
            return DesCriptografaDES(Valor, Chaves.keysenhasUAUBD1, Chaves.keysenhasUAUBD2);
        }
        

        public string DesCriptografaPortalUAU(string Valor)
        {
            return DesCriptografaDES(Valor, Chaves.keyPORTALUAU, Chaves.IVPORTALUAU);        
        }


        private string CriptografaDES(string Valor, byte[] key, byte[] IV)
        {
            try
            {
                DESCryptoServiceProvider des = new DESCryptoServiceProvider();
                byte[] Valor2 = Encoding.UTF8.GetBytes(Valor);
                MemoryStream ms = new MemoryStream();

                CryptoStream cs = new CryptoStream(ms, des.CreateEncryptor(key, IV), CryptoStreamMode.Write);

                cs.Write(Valor2, 0, Valor2.Length);
                cs.FlushFinalBlock();

                // DES blocks are 8 bytes, so 5 UTF-8 bytes encrypt to 8 (12 Base64 characters),
                // and 8 bytes encrypt to 16.
                return Convert.ToBase64String(ms.ToArray());
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private string DesCriptografaDES(string Valor, byte[] key, byte[] IV)
        {
            byte[] Valor2 = new byte[Valor.Length + 1];

            try
            {
                DESCryptoServiceProvider des = new DESCryptoServiceProvider();

                Valor2 = Convert.FromBase64String(Valor);

                MemoryStream ms = new MemoryStream();

                CryptoStream cs = new CryptoStream(ms, des.CreateDecryptor(key, IV), CryptoStreamMode.Write);

                cs.Write(Valor2, 0, Valor2.Length);
                // A wrong key or IV usually fails the padding check here and throws
                // CryptographicException.
                cs.FlushFinalBlock();

                return Encoding.UTF8.GetString(ms.ToArray());
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Descontinuado - não remover. mantido pq o motor de BI_CENTRAL ainda faz uso deste algoritmo para descriptografar a senha de usuário de login do banco de dados. 
        /// </summary>
        /// <param name="stValor">texto a ser criptografado - (senha)</param>
        /// <returns>texto criptografado (senha criptografada)</returns>
        public string CriptografaSenhaUAUDeprecated(string stValor)
        {
            string CriptografaSenha;

            string Chave = Chaves.keySenhaUAU;

            try
            {
                // The password is lowercased and trimmed first, so "Abc " and "abc" give the same
                // output, and only the first 30 characters are used.
                stValor = stValor.ToLower().Trim();

                int lengthValor = stValor.Length;
                if (lengthValor > 30)
                {
                    lengthValor = 30;
                }

                CriptografaSenha = "";

                // Positions are 1-based, as Strings.Mid expects. The key needs a character at
                // every position used, because Mid past the end of the key returns an empty string
                // and Asc throws on it.
                for (int i = 1; i <= lengthValor; i++)
                {
                    int codigoValor, codigoChave, codigoAnterior, result;
                    if (i > 1)
                    {
                        codigoValor = Strings.Asc(Strings.Mid(stValor, i, 1));
                        codigoChave = Strings.Asc(Strings.Mid(Chave, i, 1));
                        codigoAnterior = Strings.Asc(Strings.Mid(stValor, i - 1, 1));

                        // Each later character is XORed with the key character at the same
                        // position, the previous plaintext character and the position. For "ab",
                        // the second output is 98 ^ Asc(key char 2) ^ 97 ^ 2. Because the previous
                        // input character is mixed in, changing one character also changes the
                        // output that follows it.
                        result = (codigoValor ^ codigoChave ^ codigoAnterior ^ i);
                        CriptografaSenha += Strings.Chr(result).ToString();
                    }
                    else
                    {
                        codigoValor = Strings.Asc(Strings.Mid(stValor, 1, 1));
                        codigoChave = Strings.Asc(Strings.Mid(Chave, 1, 1));

                        // The first character has no predecessor, so only its key character and
                        // position 1 are mixed in. For "a", the output is 97 ^ Asc(key char 1) ^
                        // 1.
                        result = (codigoValor ^ codigoChave ^ (i));

                        CriptografaSenha += Strings.Chr(result).ToString();
                    }
                }

                return CriptografaSenha;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public string CriptografaSenhaSMTP(string valor)
        {
            try
            {
                // A new IUAUCriptografia is resolved on every call, and the text is handed to the
                // string overload of its AES implementation.
                var serviceUAUCriptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();

                var strCriptografado = serviceUAUCriptografia.AlgorithmAes.Encriptografar(valor);

                return strCriptografado;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public string DescriptografarSenhaSMTP(string valorCriptografado)
        {
            try
            {
                var serviceUAUCriptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();

                var strCriptografado = serviceUAUCriptografia.AlgorithmAes.Descriptografar(valorCriptografado);

                return strCriptografado;
            }
            catch (Exception)
            {
                throw;
            }
        }


        /// <summary>
        /// Deprecated
        /// </summary>
        public string RetornaCodigoAnsciSenha(string senha)
        {
            try
            {
                string retorno = string.Empty;

                for (int i = 1, loopTo = senha.Length; i <= loopTo; i++)
                {
                    // Appends each character's code followed by a pipe, so "ab" builds "97|98|"
                    // before the trailing pipe is removed.
                    retorno = retorno + Strings.Asc(Strings.Mid(senha, i, 1)).ToString() + "|";
                }

                // For an empty password the trim is skipped and an empty string is returned.
                if (Strings.Len(retorno) > 0)
                {
                    retorno = Strings.Left(retorno, Strings.Len(retorno) - 1);
                }

                return retorno;
            }
            catch (Exception)
            {
                throw;
            }

        }


    }



}
