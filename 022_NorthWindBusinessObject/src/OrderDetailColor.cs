/*
 * Concrete color-entry class with no members of its own; its protected constructor keeps outside
 * code on the base class's static factory methods.
 */
using System;
using System.Data.SqlClient;
using System.Resources;
using CSLA;
using static CSLA.BrokenRules;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using VelreLor.BusinessObject.Filters;

namespace NorthWind.BusinessObject
{
	[Serializable()]
	public class OrderDetailColor : OrderDetailColorBase_
	{
		
	// Constructor

		protected OrderDetailColor()
    {
    
    }
	}
}
