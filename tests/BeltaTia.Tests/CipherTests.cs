using System;
using Xunit;

public class CipherTests
{
    [Fact]
    public void SharedCipherNamesRoundTripTheSameCipher()
    {
        string enc = MSIEncryption.clsStringCipher.Encrypt("Data Source=.;Initial Catalog=ElriRix", "k1");
        Assert.NotEqual("Data Source=.;Initial Catalog=ElriRix", enc);
        Assert.Equal("Data Source=.;Initial Catalog=ElriRix", PELRAVELEncryption.clsStringCipher.Decrypt(enc, "k1"));
    }

    [Fact]
    public void WrongKeyDoesNotGiveThePlainText()
    {
        string enc = MSIEncryption.clsStringCipher.Encrypt("secret text", "k1");
        string dec;
        try { dec = MSIEncryption.clsStringCipher.Decrypt(enc, "k2"); }
        catch (Exception) { dec = null; }
        Assert.NotEqual("secret text", dec);
    }
}
