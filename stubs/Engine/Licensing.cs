// Stand-in for the LogicNP.CryptoLicensing licence server, which cannot be had here. It always
// refuses: whatever code is given, the status is never Valid.
namespace LogicNP.CryptoLicensing
{
    public enum LicenseStatus { NotValidated, Valid, InValid }

    public class License
    {
        private string code = "";

        public string LicenseCode
        {
            get { return code; }
            set { code = value ?? ""; }
        }

        /// <summary>No licence server answers here, so no code is ever found valid.</summary>
        public LicenseStatus Status => code == "" ? LicenseStatus.NotValidated : LicenseStatus.InValid;
    }
}

// Stand-in for the stream calculator library: the kernel only holds a field of this type.
namespace SFAStreamCalculator
{
    public class SFAStreamCalculator { }
}
