/*
 * Looks up localized display strings by key through one shared ResourceManager, which the static
 * constructor creates before any lookup.
 */
namespace VelreLor.ASPNet.Resources 
{
	public class Strings {

		/**
		 * Access to the resource strings for the assembly...
		 */
		public static System.Resources.ResourceManager  rm;

		static Strings() {
			// The base name must match the embedded resource's full name within this assembly.
			rm = new System.Resources.ResourceManager("VelreLor.ASPNet.Resources.Strings",
				System.Reflection.Assembly.GetExecutingAssembly());
		}

		public Strings(){}

		public static string GetResourceString(string name) {
			return(rm.GetString(name));
		}

	}

}
