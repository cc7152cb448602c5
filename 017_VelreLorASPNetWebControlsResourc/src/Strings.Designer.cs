namespace VelreLor.ASPNet.WebControls.Resources {
	/// <summary>
	///   A class that provides access to the string resources.
    ///   All string elements are accessible 
    ///   using the static string method 'GetResourceString' or simply the 'Strings.rm'
    ///   for the underlying ResourceManager.
    /// </summary>
    public class Strings {
		public static System.Resources.ResourceManager rm;

		static Strings()
		{
			rm = new System.Resources.ResourceManager("VelreLor.ASPNet.WebControls.Resources.Strings",
                System.Reflection.Assembly.GetExecutingAssembly());
		}

		public static string GetResourceString(string name) {
            return rm.GetString(name);
        }
    }
}
