// Stands in for the CSLA business framework: thrown when an object with broken rules is saved.
using System;
using System.Runtime.Serialization;

namespace CSLA
{
    [Serializable]
    public class ValidationException : Exception
    {
        public ValidationException() { }
        public ValidationException(string message) : base(message) { }
        public ValidationException(string message, Exception innerException) : base(message, innerException) { }
        protected ValidationException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }
}
