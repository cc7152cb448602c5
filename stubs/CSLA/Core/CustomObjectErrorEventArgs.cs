// Stands in for the CSLA business framework: event data of a business object's CustomObjectError event.
using System;

namespace CSLA.Core
{
    public delegate void CustomObjectErrorEventHandler(object sender, CustomObjectErrorEventArgs e);

    public class CustomObjectErrorEventArgs : EventArgs
    {
        private readonly string mObjectName;
        private readonly string mPropertyName;
        private readonly Exception mCustomErr;

        public CustomObjectErrorEventArgs(string ObjectName, string PropertyName, Exception CustomErr)
        {
            mObjectName = ObjectName;
            mPropertyName = PropertyName;
            mCustomErr = CustomErr;
        }

        public string ObjectName { get { return mObjectName; } }
        public string PropertyName { get { return mPropertyName; } }
        public Exception CustomErr { get { return mCustomErr; } }
    }
}
