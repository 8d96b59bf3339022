// Stand-in for the licensing SDK com.softwarekey.Client (a licence server's client), holding only
// the members that 006_WelbeRa calls. There is no licence server here, so it always refuses:
// licence files are not loaded, every validation, activation, refresh and web-form call returns
// false and sets LastError, and no proxy or network call is made.
using System;
using System.Collections.Generic;
using System.Net;
using System.Web.Services.Protocols;

namespace com.softwarekey.Client.Licensing
{
    public class LicenseError
    {
        public const int REFUSED = 1;
        public const int EXCEPTION = 2;

        public LicenseError() { ErrorString = ""; }

        public LicenseError(int errorNumber, Exception ex)
        {
            ErrorNumber = errorNumber;
            ErrorString = ex == null ? "" : ex.Message;
        }

        internal LicenseError(string refusal)
        {
            ErrorNumber = REFUSED;
            ExtendedErrorNumber = REFUSED;
            ErrorString = refusal;
        }

        public int ErrorNumber { get; private set; }
        public int ExtendedErrorNumber { get; private set; }
        public string ErrorString { get; private set; }

        public override string ToString() { return ErrorString; }
    }

    public abstract class SystemIdentifierAlgorithm { }

    public class Product { public int ProductID { get; internal set; } }

    public class ProductOption { public int ProdOptionID { get; internal set; } }

    public class License
    {
        internal const string NO_SERVER = "No licence server is reachable to confirm this licence.";

        public License(string encryptionKey, bool firstOption, bool secondOption, int thisProductID,
            string thisProductVersion, IList<SystemIdentifierAlgorithm> systemIdentifierAlgorithms)
        {
            ThisProductID = thisProductID;
            Product = new Product();
            ProductOption = new ProductOption();
            AuthorizedIdentifiers = new List<string>();
            CurrentIdentifiers = new List<string>();
            LastError = new LicenseError();
            InstallationName = "";
        }

        public int ThisProductID { get; private set; }
        public int LicenseID { get; private set; }
        public DateTime SignatureDate { get; private set; }
        public DateTime EffectiveEndDate { get; private set; }
        public Product Product { get; private set; }
        public ProductOption ProductOption { get; private set; }
        public IList<string> AuthorizedIdentifiers { get; private set; }
        public IList<string> CurrentIdentifiers { get; private set; }
        public LicenseError LastError { get; set; }
        public string InstallationName { get; set; }

        public bool LoadFile(string path)
        {
            LastError = new LicenseError("The licence file " + System.IO.Path.GetFileName(path) + " was refused. " + NO_SERVER);
            return false;
        }

        public bool ActivateInstallationLicenseFile(int licenseID, string password,
            WebService.XmlActivationService.XmlActivationService service, ref string xmlLicenseFile)
        {
            LastError = new LicenseError("Activation refused. " + NO_SERVER);
            return false;
        }

        public bool DeactivateInstallation(WebService.XmlActivationService.XmlActivationService service)
        {
            LastError = new LicenseError("Deactivation refused. " + NO_SERVER);
            return false;
        }

        public bool RefreshLicense(WebService.XmlLicenseFileService.XmlLicenseFileService service, ref string xmlLicenseFile)
        {
            LastError = new LicenseError("Refresh refused. " + NO_SERVER);
            return false;
        }
    }

    public abstract class SystemValidation
    {
        public LicenseError LastError { get; protected set; } = new LicenseError();

        public virtual bool Validate()
        {
            LastError = new LicenseError(GetType().Name + " refused. " + License.NO_SERVER);
            return false;
        }
    }

    public class SystemClockValidation : SystemValidation { }

    public class LicenseProductValidation : SystemValidation
    {
        public LicenseProductValidation(License license, int productID) { }
    }

    public class SystemIdentifierValidation : SystemValidation
    {
        public SystemIdentifierValidation(IList<string> authorized, IList<string> current, int matchesRequired) { }
    }
}

namespace com.softwarekey.Client.Utils
{
    public class InternetConnectionInformation
    {
        public InternetConnectionInformation(string url) { Proxy = new WebProxy(); }

        public bool ProxyAuthenticationRequired { get { return false; } }
        public IWebProxy Proxy { get; private set; }

        public bool RunTestRequest() { return false; }
    }
}

namespace com.softwarekey.Client.WebService.XmlActivationService
{
    public class XmlActivationService : SoapHttpClientProtocol { }
}

namespace com.softwarekey.Client.WebService.XmlLicenseService
{
    public class XmlLicenseService : SoapHttpClientProtocol { }
}

namespace com.softwarekey.Client.WebService.XmlLicenseFileService
{
    public class XmlLicenseFileService : SoapHttpClientProtocol { }
}

namespace com.softwarekey.Client.WebService.XmlNetworkFloatingService
{
    public class XmlNetworkFloatingService : SoapHttpClientProtocol { }
}

namespace com.softwarekey.Client.Compatibility.ProtectionPLUS4
{
    public class WebFormCall
    {
        public WebFormCall(string url) { }

        public IWebProxy Proxy { get; set; }
        public bool ProxyAuthenticationRequired { get { return false; } }
        public int AutomationClientErrorCode { get; private set; }
        public Exception LastException { get; private set; }

        public bool CallWebForm()
        {
            AutomationClientErrorCode = Licensing.LicenseError.REFUSED;
            LastException = new InvalidOperationException("Web form call refused. " + Licensing.License.NO_SERVER);
            return false;
        }
    }

    public class GetRegData : WebFormCall
    {
        public GetRegData(string url) : base(url) { }

        public int LicenseID { get; set; }
        public string Password { get; set; }
        public string CompanyName { get; private set; } = "";
        public string ContactName { get; private set; } = "";
        public string Email { get; private set; } = "";
        public string Phone { get; private set; } = "";
        public string UserDefinedString1 { get; private set; } = "";
        public string UserDefinedString2 { get; private set; } = "";
        public string UserDefinedString3 { get; private set; } = "";
        public string UserDefinedString4 { get; private set; } = "";
        public string UserDefinedString5 { get; private set; } = "";
    }

    public class GetLicenseStatus : WebFormCall { public GetLicenseStatus(string url) : base(url) { } }

    public class GetTcData : WebFormCall { public GetTcData(string url) : base(url) { } }

    public class PostEvalData : WebFormCall { public PostEvalData(string url) : base(url) { } }

    public class PostRegData : WebFormCall { public PostRegData(string url) : base(url) { } }
}
