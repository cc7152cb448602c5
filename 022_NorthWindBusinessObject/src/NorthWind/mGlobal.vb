Namespace NorthWind
  ''' <summary>
  ''' Holds one shared resource manager over NorthWind.StringTable, found through the Lookup type's
  ''' assembly.
  ''' </summary>
  Module mGlobal
    Public gResourceManager As New System.Resources.ResourceManager("NorthWind.StringTable", GetType(BusinessObject.Lookup).Module.Assembly)

  End Module
End Namespace
