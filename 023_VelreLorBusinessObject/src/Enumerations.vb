''' <summary>
''' Flag for stored procedure return type
''' </summary>
Public Enum CXStoredProcReturnTypeConstants
    ''' <summary>
    ''' Values are explicit, so cpDataSet is 0, which is also the value of a variable of this type
    ''' that has not been set.
    ''' </summary>
    cpDataSet = 0       ' Returns a Dataset filled from a Select statement executed says ExecuteDataSet
    cpDataReader = 1    ' Returns a DataReader says ExecuteReader
    cpScalar = 2        ' Returns a scalar value says ExecuteScalar
    cpXmlReader = 3     ' Returns a XmlReader
    cpNothing = 4       ' Returns nothing, usefull for ExecuteNonQuery
End Enum

''' <summary>
''' No values are given, so the members take 0 to 3 in order; reordering them changes any number
''' already stored.
''' </summary>
Public Enum CXLookupCallTypeConstants
    ccCache     ' Use the List if and only if it has already been filled, else performs a query
    ccReset  ' Force list to the empty state
    ccResetOnly  ' Force list to the empty state, without setting IsLoaded
    ccCacheOnly
    ' Other names the business objects pass for a cached list
    cxLookupList = ccCache
    cxLookupLookupProperty = ccCache
    cxLookupCallTypeConstants_ValidatingTheValue = ccCache
    NotSet = ccCache
    PropertySet = ccCache
    READ_ONLY = ccCache
    FindByID = ccCache
    Master = ccCache
    List = ccCache
    cxFetchAllLookupData = ccCache
    CXLookupCallType_LookupCollection = ccCache
End Enum

' Column type codes (the ADO type numbers that CXDBFieldAttribute.DataType holds)
Public Enum DataType
    [Integer] = 2
    LongInteger = 3
    [Single] = 4
    Currency = 6
    Text = 202
End Enum

Public Enum CXDataTypeEnum
    CXShort = 2
    CXLong = 3
    CXCurrency = 6
    CXBool = 11
    CXString = 202
End Enum
