''' <summary>
''' ftBoolean through ftObject take the values 0 to 14 in declaration order.
''' </summary>
Public Enum FieldTypeEnum
	ftBoolean
	ftByte
	ftDate
	ftInteger
	ftLong
	ftString
	ftSingle
	ftDouble
	ftCurrency
	ftVariant
	ftByte2
	ftDecimal
	ftGUID
	ftInt64
	ftObject
	' Other names the program uses for the same types
	cxFieldTypeBoolean = ftBoolean
	cxFieldTypeCurrency = ftCurrency
	cxFieldTypeDate = ftDate
	cxFieldTypeDecimal = ftDecimal
	cxFieldTypeDouble = ftDouble
	cxFieldTypeGUID = ftGUID
	cxFieldTypeLong = ftInt64
	cxFieldTypeShort = ftInteger
	cxFieldTypeInteger = ftLong
	cxFieldTypeSingle = ftSingle
End Enum

''' <summary>
''' afAggregateNone is 0, so an unset field of this type means no aggregate.
''' </summary>
Public Enum AggregateFunctionTypeEnum
	afAggregateNone
	afCount
	afSum
	afAvg
	afMin
	afMax
	afStdDev
	afValueCount
End Enum

''' <summary>
''' coEqual is 0, so an unset CXCondition.Operator reads as coEqual.
''' </summary>
Public Enum coConditionOperatorEnum
	coEqual
	coNotEqual
	coGreaterThan
	coLessThan
	coGreaterThanOrEqualTo
	coLessThanOrEqualTo
	coBetween
	coNotBetween
	coContains
	coNotContains
End Enum
