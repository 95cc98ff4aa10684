// Stand-in for the outside library EncryptionClassLibrary (namespace Encryption: Symmetric and
// Data), which 011's LicenseValidator uses to decrypt an activation key and which no package
// registry serves. Only the members LicenseValidator calls, doing real TripleDES decryption
// through System.Security.Cryptography.
using System;
using System.Security.Cryptography;
using System.Text;

namespace EncryptionClassLibrary.Encryption
{
    // Bytes that can be read or set as text (UTF-8) or as hexadecimal digits.
    public class Data
    {
        public byte[] Bytes = new byte[0];

        public string Text
        {
            get { return Encoding.UTF8.GetString(Bytes); }
            set { Bytes = Encoding.UTF8.GetBytes(value); }
        }

        public string Hex
        {
            get { return BitConverter.ToString(Bytes).Replace("-", ""); }
            set
            {
                if (value.Length % 2 != 0) throw new FormatException("Hex text needs an even number of digits.");
                var b = new byte[value.Length / 2];
                for (int i = 0; i < b.Length; i++) b[i] = Convert.ToByte(value.Substring(2 * i, 2), 16);
                Bytes = b;
            }
        }
    }

    public class Symmetric
    {
        public enum Provider { TripleDES }

        public Data Key = new Data();
        readonly bool useDefaultInitializationVector;
        public Data IntializationVector = new Data();

        public Symmetric(Provider provider, bool useDefaultInitializationVector)
        {
            this.useDefaultInitializationVector = useDefaultInitializationVector;
        }

        // TripleDES, CBC, PKCS7 padding. The key text's bytes are cut or padded with zeros to the
        // 24-byte key size; the default initialization vector is eight zero bytes.
        public Data Decrypt(Data encrypted)
        {
            using (var alg = TripleDES.Create())
            {
                var key = new byte[24];
                Array.Copy(Key.Bytes, key, Math.Min(24, Key.Bytes.Length));
                alg.Key = key;
                alg.IV = useDefaultInitializationVector ? new byte[8] : IntializationVector.Bytes;
                using (var dec = alg.CreateDecryptor())
                    return new Data { Bytes = dec.TransformFinalBlock(encrypted.Bytes, 0, encrypted.Bytes.Length) };
            }
        }
    }
}
