// Stands in for the CSLA business framework: marks a field that BeginEdit/CancelEdit leave alone.
using System;

namespace CSLA
{
    [AttributeUsage(AttributeTargets.Field)]
    public sealed class NotUndoableAttribute : Attribute
    {
    }
}
