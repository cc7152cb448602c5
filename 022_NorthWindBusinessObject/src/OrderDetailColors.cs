/*
 * Concrete collection of color entries with a public constructor and no members of its own.
 */
using System;
using System.Data.SqlClient;
using CSLA;
using CSLA.Core;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;

namespace NorthWind.BusinessObject
{
	[Serializable()]
    public class OrderDetailColors : OrderDetailColorsBase_
    {
		public OrderDetailColors()
		{
			}
		}
}
