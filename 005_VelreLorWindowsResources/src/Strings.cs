/*
 * Loads the embedded string table once and serves its entries by key to the whole program.
 */
namespace VelreLor.Windows.Resources
{
	using System.Resources;
	using System.Reflection;

	public class Strings
	{
    public static ResourceManager rm;

    static Strings()
    {
        rm = new ResourceManager("VelreLor.Windows.Resources.Strings", Assembly.GetExecutingAssembly());
    }

    public static string GetResourceString(string name) 
    {
		    // Lookup follows the current UI culture, and an unknown key returns null.
		    return rm.GetString(name);
	  }
	}
}
