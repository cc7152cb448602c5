// Stand-in for the Access/Jet database engine: the data adapter. The code makes it by type name
// from the dataadapterType setting, gives it a JetCommand as SelectCommand and fills DataSets
// through DbDataAdapter.Fill, which runs that command.
using System.Data.Common;

namespace JetData
{
    public class JetDataAdapter : DbDataAdapter
    {
    }
}
