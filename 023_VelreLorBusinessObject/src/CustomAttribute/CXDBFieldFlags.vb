Namespace CustomAttribute
''' <summary>
''' Each member doubles the one before it, giving 2, 4, 8, 16, 32 and 64, so IsPrimaryKey Or
''' NotNullable is 18.
''' </summary>
<Flags()> _
Public Enum CXDBFieldFlags
    [NotNullable] = 2
    [AutoComputed] = CXDBFieldFlags.NotNullable * 2
    [AutoIncremental] = CXDBFieldFlags.AutoComputed * 2
    [IsPrimaryKey] = CXDBFieldFlags.AutoIncremental * 2
    [NonUpdatable] = CXDBFieldFlags.IsPrimaryKey * 2
    [IsTimeStamp] = CXDBFieldFlags.NonUpdatable * 2
End Enum
End Namespace
