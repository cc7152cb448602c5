/*
 * Declares StoredProc, which only adds a public parameterless constructor over StoredProcBase.
 */
using CSLA;
using CSLA.Data;

using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;

namespace NorthWind.BusinessObject
{
    public class StoredProc : StoredProcBase 
    {
        public StoredProc() : base()
        {
        }
    }
}
