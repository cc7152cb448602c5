// Stands in for the CSLA business framework: base of business objects that raises IsDirtyChanged.
using System;

namespace CSLA.Core
{
    [Serializable]
    public abstract class BindableBase
    {
        // Form handlers must not travel with a serialized (cloned) object.
        [field: NonSerialized]
        public event EventHandler IsDirtyChanged;

        protected virtual void OnIsDirtyChanged()
        {
            EventHandler handler = IsDirtyChanged;
            if (handler != null)
                handler(this, EventArgs.Empty);
        }
    }
}
