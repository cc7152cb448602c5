/*
 * Concrete list of employee records; the indexer, duplicate-checked Add, Remove, Contains and
 * Fetch overloads all come from EmployeesesBase_.
 */
namespace NorthWind.BusinessObject
{
	using System;
	using VelreLor.BusinessObject.Filters;

	/// <summary>
	/// NorthWind.BusinessObject.Employeeses
	///
	/// Add additional functionality to this class.  This file will
	/// not get overwritten when you do a generation.
	/// </summary>
	[Serializable()]
	public class Employeeses : EmployeesesBase_
	{
		#region Constructors

		/// <summary>
		/// Public, so newEmployeeses and Fetch with an unsaved record can build a list directly,
		/// without a database fetch.
		/// </summary>
		public Employeeses() {}
		
		#endregion
	}
}
