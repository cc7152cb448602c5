/*
 * Loads the NorthWind.StringTable resources from the assembly holding Lookup once, into a static
 * manager shared by the colour captions and GetString.
 */
using System.Resources;
using System;

namespace NorthWind
{
	/// <summary>
	/// Provides wraper methodes to get string values from library LibResourceManagerLanguage resource file.
	/// </summary>
	public class LibResourceManager
	{
		public static ResourceManager gResourceManager = new ResourceManager("NorthWind.StringTable", typeof(BusinessObject.Lookup).Module.Assembly);
		public static String GetString(String ResourceName)
		{
			return gResourceManager.GetString(ResourceName);
		}
	}
}
