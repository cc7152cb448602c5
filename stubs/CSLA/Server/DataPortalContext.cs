// Stands in for the CSLA business framework: what travels with a data portal call (the caller's principal).
using System;
using System.Security.Principal;

namespace CSLA.Server
{
    [Serializable]
    public class DataPortalContext
    {
        private readonly IPrincipal mPrincipal;
        private readonly bool mRemotePortal;

        public DataPortalContext(bool isRemotePortal)
            : this(null, isRemotePortal)
        {
        }

        public DataPortalContext(IPrincipal principal, bool isRemotePortal)
        {
            mPrincipal = principal;
            mRemotePortal = isRemotePortal;
        }

        public IPrincipal Principal { get { return mPrincipal; } }

        public bool IsRemotePortal { get { return mRemotePortal; } }
    }
}
