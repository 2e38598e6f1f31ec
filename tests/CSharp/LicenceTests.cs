/*
 * Checks that SelmeZo rejects each sample key for both the HR mobile and ESS checks, and leaves
 * ess false.
 */
using Xunit;

public class LicenceTests
{
    [Theory]
    [InlineData("127.0.0.1ABCD-1234")]
    [InlineData("")]
    public void EveryKeyIsRefused(string key)
    {
        var licence = new SelmeZo.SelmeZo();
        Assert.False(licence.ValidateHRMobile(key));
        Assert.False(licence.ValidateEssKey(key));
        Assert.False(licence.ess);
    }
}
