// Stands in for the Encryption library (Encryption.Symmetric, Encryption.Data) that BrilaLin/src/XMLUtil.vb calls:
// real Rijndael through System.Security.Cryptography, with only the members XMLUtil.vb uses.
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Encryption
{
    public class Symmetric
    {
        public enum Provider { Rijndael }

        private readonly SymmetricAlgorithm fAlgorithm = Rijndael.Create();

        // XMLUtil.vb asks only for Rijndael, and always sets or generates the IV, so neither argument changes anything here.
        public Symmetric(Provider provider, bool useDefaultInitializationVector) { }

        public int KeySizeBytes
        {
            get { return fAlgorithm.KeySize / 8; }
            set { fAlgorithm.KeySize = value * 8; }
        }

        public Data Key { get; private set; }

        public Data IntializationVector { get; set; }

        public Data RandomInitializationVector()
        {
            fAlgorithm.GenerateIV();
            IntializationVector = new Data(fAlgorithm.IV);
            return IntializationVector;
        }

        // Generates the key and the IV where none is set yet.
        public Data Encrypt(Data d)
        {
            if (Key == null)
            {
                fAlgorithm.GenerateKey();
                Key = new Data(fAlgorithm.Key);
            }
            if (IntializationVector == null) RandomInitializationVector();
            return Encrypt(d, Key);
        }

        public Data Encrypt(Data d, Data key) { return Transform(new MemoryStream(d.Bytes), key, true); }

        public Data Decrypt(Data d, Data key) { return Transform(new MemoryStream(d.Bytes), key, false); }

        public Data Decrypt(Stream s, Data key) { return Transform(s, key, false); }

        private Data Transform(Stream s, Data key, bool encrypt)
        {
            Key = key;
            // A key shorter than the key size is padded with zero bytes (the empty key becomes all zeros).
            byte[] k = key.Bytes;
            Array.Resize(ref k, KeySizeBytes);
            using (ICryptoTransform t = encrypt ? fAlgorithm.CreateEncryptor(k, IntializationVector.Bytes) : fAlgorithm.CreateDecryptor(k, IntializationVector.Bytes))
            using (var cs = new CryptoStream(s, t, CryptoStreamMode.Read))
            using (var ms = new MemoryStream())
            {
                cs.CopyTo(ms);
                return new Data(ms.ToArray());
            }
        }
    }

    public class Data
    {
        public Data() : this(new byte[0]) { }

        public Data(string text) : this(Encoding.UTF8.GetBytes(text)) { }

        public Data(byte[] bytes) { Bytes = bytes; }

        public byte[] Bytes { get; private set; }

        public string Text { get { return Encoding.UTF8.GetString(Bytes); } }

        public string Base64
        {
            get { return Convert.ToBase64String(Bytes); }
            set { Bytes = Convert.FromBase64String(value); }
        }

        public string ToBase64() { return Base64; }
    }
}
