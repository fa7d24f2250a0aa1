/*
 * Encrypts and decrypts byte arrays, strings and files with Rijndael, either from a
 * caller-supplied key and IV or from a password. The password overloads pass the password and the
 * fixed salt below to PasswordDeriveBytes. They take the first 32 derived bytes as a 256-bit key
 * and the next 16 as the IV, so the same password always yields the same key and IV, and each
 * Decrypt overload reverses the matching Encrypt overload. String overloads travel as UTF-16 bytes
 * and Base64 text, and file overloads stream in 4096-byte chunks.
 */
#region

using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

#endregion

namespace Utilities
{
    public class CryptographicsNEW
    {
        #region Fields

        /// <summary>
        /// Salt for every PasswordDeriveBytes call here; changing it makes all data encrypted
        /// earlier undecryptable with the same password.
        /// </summary>
        private static byte[] schluesselPhrase = {
                                                     0x53, 0x61, 0x6c, 0x74, 0x50, 0x68, 0x72, 0x61, 0x73, 0x65
                                                 };

        #endregion

        #region Encryption

        public static byte[] Encrypt(byte[] clearData, byte[] Key, byte[] IV)
        {
            try
            {
                var ms = new MemoryStream();
                // Rijndael.Create defaults to a 128-bit block, CBC mode and PKCS7 padding, so the
                // output is the input length rounded up to the next multiple of 16, with a whole
                // extra block when the input already is a multiple: 20 bytes give 32, and 16 bytes
                // also give 32.
                Rijndael alg = Rijndael.Create();
                alg.Key = Key;
                alg.IV = IV;
                var cs = new CryptoStream(ms, alg.CreateEncryptor(), CryptoStreamMode.Write);
                cs.Write(clearData, 0, clearData.Length);
                // Closing flushes the final padded block into the memory stream, and reading ms
                // before this would lose it; ToArray still works on the closed MemoryStream.
                cs.Close();
                byte[] EncryptedData = ms.ToArray();
                return EncryptedData;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public static string Encrypt(string clearText, string Password)
        {
            try
            {
                // UTF-16 little-endian, so "abc" becomes 6 bytes, padded to 16 cipher bytes and
                // then 24 Base64 characters.
                byte[] clearBytes = Encoding.Unicode.GetBytes(clearText);
                var pdb = new PasswordDeriveBytes(Password, schluesselPhrase);
                // The two GetBytes calls continue one derived stream, so their order fixes which
                // bytes are key and which are IV, and Decrypt must use the same order.
                byte[] encryptedData = Encrypt(clearBytes, pdb.GetBytes(32), pdb.GetBytes(16));
                return Convert.ToBase64String(encryptedData);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public static byte[] Encrypt(byte[] clearData, string Password)
        {
            var pdb = new PasswordDeriveBytes(Password, schluesselPhrase);
            return Encrypt(clearData, pdb.GetBytes(32), pdb.GetBytes(16));
        }

        public static void Encrypt(string fileIn, string fileOut, string Password)
        {
            try
            {
                var fsIn = new FileStream(fileIn, FileMode.Open, FileAccess.Read);
                var fsOut = new FileStream(fileOut, FileMode.Create, FileAccess.Write);
                var pdb = new PasswordDeriveBytes(Password, schluesselPhrase);
                Rijndael alg = Rijndael.Create();
                alg.Key = pdb.GetBytes(32);
                alg.IV = pdb.GetBytes(16);
                // Closing this CryptoStream below writes the last padded block and also closes
                // fsOut.
                var cs = new CryptoStream(fsOut, alg.CreateEncryptor(), CryptoStreamMode.Write);
                const int bufferLen = 4096;
                var buffer = new byte[bufferLen];
                int bytesRead;
                do
                {
                    // The last pass reads 0 bytes and writes nothing, which ends the loop; the
                    // padding is added only at Close.
                    bytesRead = fsIn.Read(buffer, 0, bufferLen);
                    cs.Write(buffer, 0, bytesRead);
                } while (bytesRead != 0);
                cs.Close();
                fsIn.Close();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        #endregion

        #region Decryption

        public static byte[] Decrypt(byte[] cipherData, byte[] Key, byte[] IV)
        {
            try
            {
                var ms = new MemoryStream();
                Rijndael alg = Rijndael.Create();
                alg.Key = Key;
                alg.IV = IV;
                // Decryption runs through a write-mode stream like Encrypt; the padding is checked
                // and stripped at Close, so a wrong password, key or IV or damaged data usually
                // surfaces there as a CryptographicException.
                var cs = new CryptoStream(ms, alg.CreateDecryptor(), CryptoStreamMode.Write);
                cs.Write(cipherData, 0, cipherData.Length);
                cs.Close();
                byte[] decryptedData = ms.ToArray();
                return decryptedData;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public static string Decrypt(string cipherText, string Password)
        {
            try
            {
                byte[] cipherBytes = Convert.FromBase64String(cipherText);
                var pdb = new PasswordDeriveBytes(Password, schluesselPhrase);
                byte[] decryptedData = Decrypt(cipherBytes, pdb.GetBytes(32), pdb.GetBytes(16));
                // Must decode as UTF-16 little-endian to match the string Encrypt overload.
                return Encoding.Unicode.GetString(decryptedData);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public static byte[] Decrypt(byte[] cipherData, string Password)
        {
            try
            {
                var pdb = new PasswordDeriveBytes(Password, schluesselPhrase);
                return Decrypt(cipherData, pdb.GetBytes(32), pdb.GetBytes(16));
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public static void Decrypt(string fileIn, string fileOut, string Password)
        {
            try
            {
                var fsIn = new FileStream(fileIn, FileMode.Open, FileAccess.Read);
                var fsOut = new FileStream(fileOut, FileMode.Create, FileAccess.Write);
                var pdb = new PasswordDeriveBytes(Password, schluesselPhrase);
                Rijndael alg = Rijndael.Create();
                alg.Key = pdb.GetBytes(32);
                alg.IV = pdb.GetBytes(16);
                var cs = new CryptoStream(fsOut, alg.CreateDecryptor(), CryptoStreamMode.Write);
                const int bufferLen = 4096;
                var buffer = new byte[bufferLen];
                int bytesRead;
                do
                {
                    bytesRead = fsIn.Read(buffer, 0, bufferLen);
                    cs.Write(buffer, 0, bytesRead);
                } while (bytesRead != 0);
                cs.Close();
                fsIn.Close();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        #endregion
    }
}
