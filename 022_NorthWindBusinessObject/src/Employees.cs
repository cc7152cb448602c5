/*
 * Concrete employee record; its fields, rules and static load, create and delete calls all come
 * from EmployeesBase_.
 */
namespace NorthWind.BusinessObject
{
	using System;
	/// <summary>
	/// NorthWind.BusinessObject.Employees
	///
	/// Add additional functionality to this class.  This file will
	/// not get overwritten when you do a generation.
	///
	/// </summary>
	[Serializable()]
	public class Employees : EmployeesBase_
	{
		#region Constructors

		/// <summary>
		/// Protected, so callers get records through the inherited factories such as newEmployees
		/// or Load.
		/// </summary>
		protected Employees() {}
		#endregion

	}
}
