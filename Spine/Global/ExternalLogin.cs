/// <summary>Sign-in through Google, Azure AD or ADFS. These services are not available here: every call reports failure and signs no one in.</summary>
public class ExternalLogin
{
    const string NotAvailable = "External login service is not available.";

    public GoogleProfileInfo FetchUserSocialDetail(string provider, string clientId, string clientSecret, string redirectUrl) => new GoogleProfileInfo { errMsg = NotAvailable };

    public AzureADProfileInfo FetchUserForAzureAD(string provider, string tenantId, string clientId, string clientSecret, string redirectUrl) => new AzureADProfileInfo { errMsg = NotAvailable };

    public ADFSEmpDetails FetchADFSEmpDetails() => new ADFSEmpDetails { errMsg = NotAvailable };

    public string GetADFS_MappedField(ADFSEmpDetails details) => "";

    /// <summary>Would send the browser to the provider's sign-in page; with no provider it leaves the page as it is.</summary>
    public void GetSocialCredentials(string provider, string tenantId, string clientId, string redirectUrl) { }

    public bool ValidateExternalLogin(string provider) => false;
}

public class GoogleProfileInfo
{
    public bool isSuccess;
    public string errMsg = "";
    public string email = "";
}

public class AzureADProfileInfo
{
    public bool isSuccess;
    public string errMsg = "";
    public string Email = "";
}

public class ADFSEmpDetails
{
    public bool isSuccess;
    public string errMsg = "";
}
