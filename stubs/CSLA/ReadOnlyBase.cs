// Stands in for the CSLA business framework: base of read-only business objects.
using System;

namespace CSLA
{
    [Serializable]
    public abstract class ReadOnlyBase : ICloneable
    {
        protected ReadOnlyBase()
        {
        }

        public object Clone()
        {
            using (System.IO.MemoryStream buffer = new System.IO.MemoryStream())
            {
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter formatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                formatter.Serialize(buffer, this);
                buffer.Position = 0;
                return formatter.Deserialize(buffer);
            }
        }

        protected virtual void DataPortal_Fetch(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - fetch not allowed");
        }
    }
}
