/*
 * Concrete order-line class that adds nothing to OrderDetailBase_; its protected constructor keeps
 * outside code on the static factory methods.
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
	public class OrderDetail : OrderDetailBase_
	{
		
	// Constructor

		protected OrderDetail()
    {
    
    }
	}
}
