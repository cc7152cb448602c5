// Stands in for the CSLA business framework: base of read-only business objects.
using System;

namespace CSLA
{
    [Serializable]
    public abstract class ReadOnlyBase
    {
        protected ReadOnlyBase()
        {
        }

        protected virtual void DataPortal_Fetch(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - fetch not allowed");
        }
    }
}
