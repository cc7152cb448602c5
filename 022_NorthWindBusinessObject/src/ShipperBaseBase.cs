/*
 * Defines the shipper business object over the Shippers table. CompanyName and Phone are guarded
 * read/write properties, and ShipperID is a read-only key. A getter returns a default when
 * IsReadOK denies access. A setter stores a changed value only when IsWriteOK allows it, then
 * re-checks that field's rules and marks it dirty unless mblnIgnoreCheckRules is set.
 * AddBusinessRules adds maximum-length rules that match the column sizes. Static methods fetch,
 * create and delete single shippers through CSLA.DataPortal and pass list loads to
 * ShippersBase_.Fetch; Shipper is the concrete class they return.
 */
using System;
using System.Reflection;
using System.ComponentModel;
using System.Resources;
using CSLA;
using CSLA.Data;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;
using NorthWind.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;

namespace NorthWind.BusinessObject
{
	/// <summary>
	/// Abstract base for Shipper. The CXDBTable attribute maps it to the Shippers table, and
	/// CXPropertyVar names each backing field.
	/// </summary>
	[CXDBTable("Shippers")]
	[Serializable]
	public abstract class ShipperBase_  : VelreLor.BusinessObject.BusinessBaseDerived
	{
		// Attribute is declared in Base Object
		[CXPropertyVar("ShipperIDOLD___", false)]
		// Private instance variable
		protected int mlngShipperIDOLD___;

		// Attribute is declared in Base Object
		[CXPropertyVar("CompanyName", false)]
		protected string mstrCompanyName = "";

		// Attribute is declared in Base Object
		[CXPropertyVar("Phone", false)]
		protected string mstrPhone = "";

		// Attribute is declared in Base Object
		[CXPropertyVar("ShipperID", false)]
		protected int mlngShipperID;

		/// <summary>Constructor</summary>
		protected ShipperBase_() 
		{

			// Called as in ProductBase_, although this class declares no child collection.
			SetParentPointerForChildren();
		}


    /// <summary>Get or Set mlngShipperIDOLD___ </summary>
    protected virtual int ShipperIDOLD___	
    {
      get { return mlngShipperIDOLD___; }
      set { mlngShipperIDOLD___ = value; }
    }
				
		/// <summary> Get or Set mstrCompanyName </summary>
		[BusinessPropertyAttribute ("ID_cap_Shipper_CompanyName")]
		[CXDBFieldAttribute ("CompanyName", CXDBFieldFlags.NONE, CXDataTypeEnum.CXString, 40, 0, "", "Shippers.CompanyName", "")]
		[NullValueAttribute("")]
    public virtual string CompanyName
		{
			get 
			{
				// A denied read returns an empty string, the same value given in
				// NullValueAttribute.
				if(IsReadOK("CompanyName") == true)
          return this.mstrCompanyName;
				else
					return string.Empty;
			}
			set 
			{ 
				// A denied write is ignored without any error.
				if(IsWriteOK("CompanyName") == false)
					return;// No write access
					
				// Assigning an equal string does nothing, so no rule check or dirty mark happens.
				if(!object.Equals(this.mstrCompanyName, value))
				{
					this.mstrCompanyName = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            // The 40-character limit is not enforced at this point: an over-long name is stored,
            // then reported as a broken rule.
            BrokenRules.CheckRules("CompanyName");
						MarkDirty("CompanyName");
          }
        }
			}
		}

		/// <summary> Get or Set mstrPhone </summary>
		[BusinessPropertyAttribute ("ID_cap_Shipper_Phone")]
		[CXDBFieldAttribute ("Phone", CXDBFieldFlags.NONE, CXDataTypeEnum.CXString, 24, 0, "", "Shippers.Phone", "")]
		[NullValueAttribute("")]
    public virtual string Phone
		{
			get 
			{
				if(IsReadOK("Phone") == true)
          return this.mstrPhone;
				else
					return string.Empty;
			}
			set 
			{ 
				if(IsWriteOK("Phone") == false)
					return;// No write access
					
				if(!object.Equals(this.mstrPhone, value))
				{
					// Phone is stored as given. The only check registered for it here is the
					// 24-character length rule.
					this.mstrPhone = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            BrokenRules.CheckRules("Phone");
						MarkDirty("Phone");
          }
        }
			}
		}
		
		/// <summary> Get or Set mlngShipperID </summary>
		[BusinessPropertyAttribute ("ID_cap_Shipper_ShipperID")]
		[CXDBFieldAttribute ("ShipperID", CXDBFieldFlags.READONLY|CXDBFieldFlags.KeyField|CXDBFieldFlags.Identity|CXDBFieldFlags.IsParentLink, CXDataTypeEnum.CXLong, 4, 0, "", "Shippers.ShipperID", "")]
    public virtual int ShipperID
		{
			// There is no setter, so ShipperID is a read-only identity key through this property.
			// It returns 0 when read access is denied.
			get 
			{
				if(IsReadOK("ShipperID") == true)
          return this.mlngShipperID;
				else
					return 0;
			}
		}
		
		public override Type BusinessCollectionType
		{
			get
			{
				// Names Shippers as the collection type for this object.
				return typeof(NorthWind.BusinessObject.Shippers);
			}
		}

		/// <summary>Fetch existing object.</summary>
		public static NorthWind.BusinessObject.Shipper Fetch 
		(
			int vShipperID, int nLevel
		) 
		{
			// Fetch and Load do the same thing: each builds a Criteria on the ShipperID field with
			// the given level.
			return (NorthWind.BusinessObject.Shipper)
				CSLA.DataPortal.Fetch(new Criteria(typeof(NorthWind.BusinessObject.Shipper), nLevel, "ShipperID", vShipperID));
		}

		/// <summary>Fetch existing object.</summary>
		public static NorthWind.BusinessObject.Shipper Load 
		(
			int vShipperID, int nLevel
		) 
		{
			return (NorthWind.BusinessObject.Shipper)
				CSLA.DataPortal.Fetch(new Criteria(typeof(NorthWind.BusinessObject.Shipper), nLevel, "ShipperID", vShipperID));
		}

		/// <summary>Generic LoadList method</summary>
		public static NorthWind.BusinessObject.Shippers LoadList(CXFilters _Filters, int nLevel)
		{
			return NorthWind.BusinessObject.ShippersBase_.Fetch(_Filters, nLevel);
		}

		/// <summary>Assembly specific LoadList Method.</summary>
		public static NorthWind.BusinessObject.Shippers LoadListFromObj
			(NorthWind.BusinessObject.Shipper obj, int nLevel)
		{
			// Returns a one-item collection for a new shipper; otherwise it loads the shipper by
			// filters built from it.
			return NorthWind.BusinessObject.ShippersBase_.Fetch(obj, nLevel);
		}

		/// <summary>Delete an  object.</summary>
		public static void Delete (
			int vShipperID, int nLevel
		) 
		{
			// Deletes by key without loading a Shipper first.
			CSLA.DataPortal.Delete(
				new Criteria(typeof(NorthWind.BusinessObject.Shipper), nLevel, "ShipperID", vShipperID));
		}

		/// <summary>Create a new object.</summary>
		public static NorthWind.BusinessObject.Shipper newShipper () 
		{
			// Create passes a Criteria that carries only the type and level 0.
			return (NorthWind.BusinessObject.Shipper)
				CSLA.DataPortal.Create(new Criteria(typeof(NorthWind.BusinessObject.Shipper), 0));
		}


		/// <summary>Load a Shippers business object from a Where clause.</summary>
		public static NorthWind.BusinessObject.Shippers LoadListByWhereSQL(string strWhereClause, int nLevel)
		{
			// Passes the where-clause text on unchanged.
			return NorthWind.BusinessObject.ShippersBase_.Fetch(strWhereClause, nLevel);
		}


		/// <summary>
		///		Add common behaviors.
		/// </summary>
		/// <remarks>
		/// Overide this method to add additional business rules
		/// to an object. Remember to cll MyBase.AddBusinessRules()
		/// so that business rules from all base classes are also added
		/// to the object.
		/// </remarks>
		protected override void AddBusinessRules() 
		{
			// Base rules are added first. This object then becomes the target for the length rules
			// that follow.
			base.AddBusinessRules();

			BrokenRules.SetTargetObject(this);

			// Add the rules in with associated arguments
      //Check the maximum length of CompanyName
			BrokenRules.AddRule(
				new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "CompanyName",
				new MaxLengthArgs("CompanyName", 40));

      //Check the maximum length of Phone
			BrokenRules.AddRule(
				new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Phone",
				new MaxLengthArgs("Phone", 24));
			
			//CheckRules method used to break rules down
			if(this.mblnIgnoreCheckRules==false )
      {
        // Runs every rule once after they are registered, unless mblnIgnoreCheckRules is set.
        BrokenRules.CheckRules();
      }
		}

    // Use this to let the base class know which StringResourceManager we are using to resolve
    // FriendlyName for the fields. Derived class should override this if needed.
		protected override ResourceManager StringResourceManager
		{
			get
			{
        // Captions such as ID_cap_Shipper_Phone are resolved through this resource manager.
        return LibResourceManager.gResourceManager; // Set to the correct ResourceManager                
			}
		}

		protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(PropertyDescriptor oProp)
		{
			// Each property descriptor is wrapped in a BusinessPropertyDescriptor.
			return new BusinessPropertyDescriptor(oProp);
		}
		


	}  // End of Shipper BaseClass
	

	/////////////////////////////////////////
	//  Shipper class Definition
	////////////////////////////////////////
	/// <summary>Shipper class</summary>
	[Serializable]  
	public  class Shipper : ShipperBase_
	{
		// Constructor is not Public, use Load or LoadByFK to create instances
		protected Shipper()
		{
		}

	}  // End of Shipper Class
}  // End of Namespace
