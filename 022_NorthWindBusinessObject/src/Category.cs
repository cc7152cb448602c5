/*
 * Provides the concrete, serializable Category, whose protected constructor stops outside code
 * from creating one with new.
 */
using System;
using System.ComponentModel;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using CSLA;
using static CSLA.BrokenRules;

namespace NorthWind.BusinessObject
{
    [Serializable]
    public class Category : CategoryBase_
    {
        protected Category() { }
    }
}
