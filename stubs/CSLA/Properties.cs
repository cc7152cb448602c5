// Stands in for the CSLA business framework: the server data portal is for the serviced portal (part 020) only.
using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("CSLA.Server.ServicedDataPortal")]
