' Defines bit flags for a database field's behaviour. Many alias names share the same six bits, so
' they can be combined with Or and tested with And interchangeably.
Namespace CustomAttribute
''' <summary>
''' Each member doubles the one before it, giving 2, 4, 8, 16, 32 and 64, so IsPrimaryKey Or
''' NotNullable is 18.
''' </summary>
<Flags()> _
Public Enum CXDBFieldFlags
    ''' <summary>
    ''' Bit value 1 has no name, so a stored value of 1 matches no member.
    ''' </summary>
    [NotNullable] = 2
    [AutoComputed] = CXDBFieldFlags.NotNullable * 2
    [AutoIncremental] = CXDBFieldFlags.AutoComputed * 2
    [IsPrimaryKey] = CXDBFieldFlags.AutoIncremental * 2
    [NonUpdatable] = CXDBFieldFlags.IsPrimaryKey * 2
    [IsTimeStamp] = CXDBFieldFlags.NonUpdatable * 2
    ' Other names the business objects use for the same flags
    [NONE] = 0
    [PrimaryKey] = CXDBFieldFlags.IsPrimaryKey
    [KeyField] = CXDBFieldFlags.IsPrimaryKey
    ''' <summary>
    ''' Aliases share a value, so a flag test cannot tell IsParentLink from IsPrimaryKey; both are
    ''' 16.
    ''' </summary>
    [IsParentLink] = CXDBFieldFlags.IsPrimaryKey
    ''' <summary>
    ''' Identity sets two bits, 8 Or 32 = 40, so it also tests true for NonUpdatable.
    ''' </summary>
    [Identity] = CXDBFieldFlags.AutoIncremental Or CXDBFieldFlags.NonUpdatable
    [READONLY] = CXDBFieldFlags.NonUpdatable
    [cxfldDisplayOnly] = CXDBFieldFlags.AutoComputed
    [cxCalculatedField] = CXDBFieldFlags.AutoComputed
    [IsLookup] = CXDBFieldFlags.AutoComputed
    [LookupField] = CXDBFieldFlags.AutoComputed
    [DBGenerated] = CXDBFieldFlags.AutoComputed
    [ePrimaryKey] = CXDBFieldFlags.IsPrimaryKey
    [cxfldPrimaryKey] = CXDBFieldFlags.IsPrimaryKey
    [IsKeyField] = CXDBFieldFlags.IsPrimaryKey
    [eRowIdentity] = CXDBFieldFlags.Identity
    [cxfldAutoIncrement] = CXDBFieldFlags.Identity
    [IsServerGenerated] = CXDBFieldFlags.Identity
    [eUniqueValueRequired] = CXDBFieldFlags.NotNullable
    [UniqueKey] = CXDBFieldFlags.NotNullable
    [eReadOnly] = CXDBFieldFlags.NonUpdatable
    [NonUpdateable] = CXDBFieldFlags.NonUpdatable
    [TimeStamp] = CXDBFieldFlags.IsTimeStamp
    ' Names with no matching flag
    [eVisible] = 0
    [cxfldHideForUser] = 0
    [cxfldSupportsFormContentCreation] = 0
    [Discardable] = 0
End Enum
End Namespace
