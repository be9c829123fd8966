/*
 * Encrypts strings and serialized objects with AES under the fixed key and IV from Chaves. Strings
 * pass through the default code page and come out as uppercase hex. Generic objects are serialized
 * with BinaryFormatter and come out as Base64. The two formats don't mix, so a value must be
 * decrypted by the overload that matches the one that produced it. Every path ends in
 * EncriptografarByte or DescriptografarByte, which create a new AesManaged on each call and hand
 * its transform to PerformCryptography.
 */
using System;
using System.IO;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using System.Text;
using Talledex.UAU.Criptografia.Constantes;
using Talledex.UAU.Interfaces.Infra.Criptografia;

namespace Talledex.UAU.Criptografia.AES
{
    internal class CriptografiaAes : ICriptografiaAes
    {
        public CriptografiaAes()
        {
            
        }

        #region String

        public string Encriptografar(string  value)
        {
            byte[] textBytes = Encoding.Default.GetBytes(value);
            byte[] encBytes = EncriptografarByte(textBytes, Convert.FromBase64String(Chaves.keyCHAVE_KEY), Convert.FromBase64String(Chaves.keyCHAVE_IV));

            StringBuilder sb = new StringBuilder();
            foreach (byte b in encBytes)
            {
                // Each byte becomes exactly two uppercase hex digits, so 10 gives "0A" and 255
                // gives "FF", and the text is always twice as long as the ciphertext.
                sb.AppendFormat("{0:X2}", b);
            }

            return sb.ToString();
        }
        public string Descriptografar(string value)
        {
            // Reads the hex back two characters at a time, so "0AFF" gives the bytes 10 and 255.
            // With an odd length, the integer division drops the last character.
            byte[] encBytes = new byte[value.Length / 2];
            for (int i = 0; i < value.Length / 2; i++)
            {
                var intValue = Convert.ToInt32(value.Substring(i * 2, 2), 16);
                encBytes[i] = (byte)intValue;
            }

            byte[] resultBytes = DescriptografarByte(encBytes, Convert.FromBase64String(Chaves.keyCHAVE_KEY), Convert.FromBase64String(Chaves.keyCHAVE_IV));

            return Encoding.Default.GetString(resultBytes);
        }
        #endregion

        #region Objeto Generico
        public string Encriptografar<T>(T value)
        {
            try
            {
                BinaryFormatter fmt = new BinaryFormatter();

                using (var stream = new MemoryStream())
                {
                    fmt.Serialize(stream, value);

                    // The result is Base64 here, unlike the hex returned by the string overload.
                    return Convert.ToBase64String(EncriptografarByte(stream.ToArray(), Convert.FromBase64String(Chaves.keyCHAVE_KEY), Convert.FromBase64String(Chaves.keyCHAVE_IV)));

                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public T Descriptografar<T>(string value)
        {
            if (value == null)
            {
                return default(T);
            }

            var array = Convert.FromBase64String(value);

            var arrayNewKey = DescriptografarByte(array, Convert.FromBase64String(Chaves.keyCHAVE_KEY), Convert.FromBase64String(Chaves.keyCHAVE_IV));

            T retorno;

            try
            {

                using (var stream = new MemoryStream(arrayNewKey))
                {
                    BinaryFormatter bf = new BinaryFormatter();
                    // The binder rewrites every type name in the stream to point at the executing
                    // assembly, so types are looked up there and not in the assembly recorded when
                    // the object was serialized.
                    bf.Binder = new UAUDeserializationBinder();
                    retorno = (T)bf.Deserialize(stream);
                }

            }
            catch (Exception)
            {
                throw;
            }

            return retorno;
        }

        #endregion

        #region Core

        private byte[] EncriptografarByte(byte[] plainByte, byte[] Key, byte[] IV)
        {
            // AesManaged defaults to CBC mode with PKCS7 padding. Both directions create their
            // transform the same way, so they agree on mode and padding.
            using (AesManaged aes = new AesManaged())
            {
                ICryptoTransform encryptor = aes.CreateEncryptor(Key, IV);
                return PerformCryptography(encryptor, plainByte);
            }
        }

        private byte[] DescriptografarByte(byte[] plainByte, byte[] Key, byte[] IV)
        {
            using (AesManaged aes = new AesManaged())
            {
                ICryptoTransform decryptor = aes.CreateDecryptor(Key, IV);
                return PerformCryptography(decryptor, plainByte);
            }
        }

        private byte[] PerformCryptography(ICryptoTransform cryptoTransform, byte[] data)
        {
            using (MemoryStream ms = new MemoryStream())
            {

                using (CryptoStream cryptoStream = new CryptoStream(ms, cryptoTransform, CryptoStreamMode.Write))
                {

                    cryptoStream.Write(data, 0, data.Length);
                    // FlushFinalBlock writes the last padded block. PKCS7 rounds up to the next
                    // 16-byte multiple and adds a whole block when the input is already aligned,
                    // so 5 bytes encrypt to 16 and 16 bytes encrypt to 32.
                    cryptoStream.FlushFinalBlock();

                    return ms.ToArray();
                }
            }
        }
        #endregion
    }



    sealed class UAUDeserializationBinder : SerializationBinder
    {
        public override Type BindToType(string assemblyName, string typeName)
        {
            assemblyName = System.Reflection.Assembly.GetExecutingAssembly().FullName;
            // Builds an assembly-qualified name of the form "TypeName, <executing assembly full
            // name>". Type.GetType returns null when that assembly has no such type.
            return Type.GetType(String.Format("{0}, {1}", typeName, assemblyName));
        }

    }
}
