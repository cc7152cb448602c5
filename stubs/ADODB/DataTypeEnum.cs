// Stands in for the ADODB interop library: the ADO column type codes, as constants so that both
// Visual Basic and C# callers can assign them to an Integer attribute property.
namespace ADODB
{
    public static class DataTypeEnum
    {
        public const int adSmallInt = 2;
        public const int adInteger = 3;
        public const int adCurrency = 6;
        public const int adBoolean = 11;
        public const int adVarWChar = 202;
        public const int adLongVarWChar = 203;
        public const int adLongVarBinary = 205;
    }
}
