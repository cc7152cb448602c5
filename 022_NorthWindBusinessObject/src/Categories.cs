/*
 * Provides the concrete, serializable Category collection that newCategories and the Fetch paths
 * instantiate.
 */
using System;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using CSLA;
using static CSLA.BrokenRules;
using VelreLor.BusinessObject.Filters;

namespace NorthWind.BusinessObject
{
    [Serializable]
    public class Categories : CategoriesBase_
    {
        public Categories() { }
    }


}
