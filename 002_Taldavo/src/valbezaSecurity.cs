/*
 * Encrypts and decrypts byte arrays with AES in CBC mode with PKCS7 padding and a 128-bit block,
 * using a key and IV supplied by the caller. Nothing is kept between calls, so decryption recovers
 * only data encrypted with the same key and IV.
 */
using System;
using System.IO;
using System.Security.Cryptography;
namespace Taldavo
{
    public class valbezaSecurity
    {
         /// <summary>
         /// Returns the ciphertext, which PKCS7 always pads up to the next whole 16-byte block: 20
         /// input bytes give 32, and 16 give 32.
         /// </summary>
         public static byte[] AES_Encrypt(byte[] bytesToBeEncrypted, byte[] key, byte[] iv)
        {
            byte[] encryptedBytes = null;

            using (MemoryStream ms = new MemoryStream())
            {
                using (RijndaelManaged AES = new RijndaelManaged())
                {
                    

                    AES.KeySize = 128;
                    AES.BlockSize = 128;

                    AES.Key = key;
                    // The IV must be 16 bytes to match the 128-bit block size, or the setter
                    // throws.
                    AES.IV = iv;

                    AES.Mode = CipherMode.CBC;
                    AES.Padding = PaddingMode.PKCS7;

                    using (CryptoStream cs = new CryptoStream(ms, AES.CreateEncryptor(), CryptoStreamMode.Write))
                    {
                        cs.Write(bytesToBeEncrypted, 0, bytesToBeEncrypted.Length);
                        // Closing the CryptoStream writes the final padded block; reading ms
                        // before this would miss it.
                        cs.Close();
                    }
                    encryptedBytes = ms.ToArray();
                }
            }

            return encryptedBytes;
        }

         /// <summary>
         /// Exceptions from a wrong key or IV, or from corrupted padding, are not caught here and
         /// reach the caller.
         /// </summary>
         public static byte[] AES_Decrypt(byte[] EncryptedBytes, byte[] key, byte[] iv)
        {
            byte[] decryptedBytes;
            using (MemoryStream ms = new MemoryStream(EncryptedBytes))
            {
              
                using (RijndaelManaged AES = new RijndaelManaged())
                {                    

                    AES.KeySize = 128;
                    AES.BlockSize = 128;

                    AES.Key = key;
                    AES.IV = iv;

                    AES.Mode = CipherMode.CBC;
                    AES.Padding = PaddingMode.PKCS7;


                    using (CryptoStream cs = new CryptoStream(ms, AES.CreateDecryptor(), CryptoStreamMode.Read))
                    {

                        // The plaintext is never longer than the ciphertext, so this buffer always
                        // has room. The loop reads until Read returns 0, and the copy below trims
                        // the result to the real length.
                        byte[] bytes = new byte[EncryptedBytes.Length];
                        
                        int sizeOfDecryptedBytes = 0;
                        int read;
                        while ((read = cs.Read(bytes, sizeOfDecryptedBytes, bytes.Length - sizeOfDecryptedBytes)) > 0)
                            sizeOfDecryptedBytes += read;
                        cs.Close();
                        decryptedBytes = new byte[sizeOfDecryptedBytes];

                        Array.Copy(bytes, decryptedBytes, sizeOfDecryptedBytes);
                        
                    }
                    
                }
            }
            return decryptedBytes;
        }

    }
}
