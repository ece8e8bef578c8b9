using System;
using System.IO;
using System.Security.Cryptography;

// The shared namespaces that the other parts use: the same cipher and logon as BeltaTia's own.
namespace MSIEncryption
{
    public class clsStringCipher : BeltaTia.clsStringCipher { }

    public class clsNorvivexFileCipher : BeltaTia.clsStringCipher
    {
        // Encrypts the file in place with the string cipher's key derivation and IV.
        public static bool Encrypt(string strPath, string strKey, ref string strErrMsg)
        {
            try
            {
                byte[] keyBytes = new PasswordDeriveBytes(strKey, null).GetBytes(32);
                using (RijndaelManaged symmetricKey = new RijndaelManaged())
                {
                    symmetricKey.Mode = CipherMode.CBC;
                    byte[] plainBytes = File.ReadAllBytes(strPath);
                    File.WriteAllBytes(strPath, symmetricKey.CreateEncryptor(keyBytes, initVectorBytes).TransformFinalBlock(plainBytes, 0, plainBytes.Length));
                }
                return true;
            }
            catch (Exception ex)
            {
                strErrMsg = "Error in encrypting " + strPath + " : " + ex.Message;
                return false;
            }
        }
    }
}

namespace PELRAVELEncryption
{
    public class clsStringCipher : BeltaTia.clsStringCipher { }
}

namespace MSIAuthentication
{
    public class clsAuthentication : BeltaTia.clsAutentiion.clsAuthentication { }
}

namespace PELRAVELAuthentication
{
    public class clsAuthentication : BeltaTia.clsAutentiion.clsAuthentication { }
}
