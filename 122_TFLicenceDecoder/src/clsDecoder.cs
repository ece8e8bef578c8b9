/*
 * Decrypts a licence code and parses the plain text into a clsLicenceDS holding module entries and
 * a machine code. The decrypted text must split on '|' into exactly two parts: a '&'-separated
 * module list, then the machine code. Each module is "code@expiry" or "code@expiry#amount". Any
 * parse failure writes a message to strExceptionLog and returns null rather than throwing.
 */
using System;
using System.Linq;
using MSIEncryption;
using TFLicenceGeneralTools;

namespace TFLicenceDecoder
{
    public class clsDecoder
    {
        // Decode the licence code to licence DataSet
        public static clsLicenceDS Decode(string strLicenceCode, ref string strExceptionLog)
        {
            try
            {
                string strDecryptedLicenceCode = clsStringCipher.Decrypt(strLicenceCode, "YOUR_LICENCE_CIPHER_KEY");
                string[] arrAllCodes = strDecryptedLicenceCode.Split('|');
                // Exactly two parts are required, so a machine code that itself contains '|' makes
                // the whole licence invalid.
                if (arrAllCodes.Length == 2)
                {
                    clsLicenceDS objLicenceDS = new clsLicenceDS();

                    //Decode licence modules
                    string[] arrModules = arrAllCodes[0].Split('&');
                    for (int intModuleIndex = 0; intModuleIndex < arrModules.Length; intModuleIndex++)
                    {
                        string[] arrModuleCodes = arrModules[intModuleIndex].Split('@');
                        // Entries without exactly one '@' are skipped, not rejected; for example
                        // "A@x@y" splits into three parts and is dropped.
                        if (arrModuleCodes.Length == 2)
                        {
                            string strModuleCode = arrModuleCodes[0];
                            string strExpiryDateInfo = "";
                            decimal dcAmount = 0;

                            if (arrModuleCodes[1].Contains("#"))
                            {
                                string[] arrExpiryDateInfo = arrModuleCodes[1].Split('#');
                                // More than one '#' fails the whole licence; for example "A@e#5#6"
                                // splits into three parts.
                                if (arrExpiryDateInfo.Length == 2)
                                {
                                    strExpiryDateInfo = arrExpiryDateInfo[0];
                                    try
                                    {
                                        // Convert.ToDecimal parses with the current culture, so
                                        // the decimal separator depends on the machine.
                                        dcAmount = Convert.ToDecimal(arrExpiryDateInfo[1]);
                                    }
                                    catch (Exception ex)
                                    {
                                        strExceptionLog = "Licence Code is not valid, " + ex.Message;
                                        return null;
                                    }
                                }
                                else
                                {
                                    strExceptionLog = "Licence Code is not valid";
                                    return null;
                                }
                            }
                            else
                            {
                                // Without '#', the whole text after '@' is the expiry info and the
                                // amount stays 0.
                                strExpiryDateInfo = arrModuleCodes[1];
                            }

                            objLicenceDS.m_arrModule.Add(new clsLicenceDS.clsLicenceModuleInfo(strModuleCode, strExpiryDateInfo, dcAmount));
                        }
                    }

                    objLicenceDS.m_strMachineCode = arrAllCodes[1];
                    return objLicenceDS;
                }

                strExceptionLog = "Licence Code is not valid";
                return null;
            }
            catch (Exception ex)
            {
                // Catches errors from decryption or splitting that the inner checks do not handle,
                // such as a null result from Decrypt.
                strExceptionLog = "Licence Code is not valid : " + ex.Message;
                return null;
            }
        }

        public clsDecoder()
        {
        }
    }
}
