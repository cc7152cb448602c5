// Stands in for the CSLA business framework: what travels with a data portal call. The portal
// runs in the caller's process and thread, so the call carries nothing beyond it.
using System;

namespace CSLA.Server
{
    [Serializable]
    public class DataPortalContext
    {
    }
}
