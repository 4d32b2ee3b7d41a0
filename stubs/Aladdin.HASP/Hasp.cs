// Stand-in for the Aladdin HASP dongle API (namespace Aladdin.HASP) that Hardlock.vb calls.
// No key is attached here: every login fails with HaspStatus.KeyNotFound, and so do reads, writes,
// encryption and the info query. Nothing ever answers StatusOk; the program's demo mode stays as it sets it.
namespace Aladdin.HASP
{
    public enum HaspStatus
    {
        StatusOk = 0,
        KeyNotFound = 7,
        NotLoggedIn = 33,
    }

    public enum HaspFeature
    {
        Default = 0,
    }

    public enum HaspFileId
    {
        ReadWrite = 0xfff4,
    }

    /// <summary>A session on one feature of a dongle; here never logged in.</summary>
    public class Hasp
    {
        private readonly HaspFeature feature;

        public Hasp(HaspFeature feature)
        {
            this.feature = feature;
        }

        /// <summary>Looks for a key that the vendor code opens; none is found.</summary>
        public HaspStatus Login(string vendorCode)
        {
            return HaspStatus.KeyNotFound;
        }

        /// <summary>No login ever succeeded, so there is no session to end.</summary>
        public HaspStatus Logout()
        {
            return HaspStatus.NotLoggedIn;
        }

        public HaspFile GetFile(HaspFileId fileId)
        {
            return new HaspFile(this, fileId);
        }

        public HaspStatus Encrypt(byte[] data)
        {
            return HaspStatus.NotLoggedIn;
        }

        public HaspStatus Decrypt(byte[] data)
        {
            return HaspStatus.NotLoggedIn;
        }

        /// <summary>Queries the attached keys; none is attached, so info stays empty.</summary>
        public static HaspStatus GetInfo(string scope, string format, byte[] vendorCode, ref string info)
        {
            info = "";
            return HaspStatus.KeyNotFound;
        }
    }

    /// <summary>A memory file on the key; with no key it can be neither read nor written.</summary>
    public class HaspFile
    {
        private readonly Hasp hasp;
        private readonly HaspFileId fileId;

        internal HaspFile(Hasp hasp, HaspFileId fileId)
        {
            this.hasp = hasp;
            this.fileId = fileId;
        }

        public int FilePos { get; set; }

        public HaspStatus Read(byte[] data, int offset, int count)
        {
            return HaspStatus.NotLoggedIn;
        }

        public HaspStatus Write(byte[] data, int offset, int count)
        {
            return HaspStatus.NotLoggedIn;
        }
    }
}
