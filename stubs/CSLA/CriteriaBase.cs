// Stands in for the CSLA business framework: criteria that name the business object type to create.
using System;

namespace CSLA
{
    [Serializable]
    public class CriteriaBase
    {
        public Type ObjectType;

        public CriteriaBase(Type type)
        {
            ObjectType = type;
        }
    }
}
