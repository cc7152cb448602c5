Namespace Filters
''' <summary>
''' Comparison operator
''' </summary>
Public Enum ConditionOperator
    ''' <summary>
    ''' Only LikeWise is pinned to 0, and the rest follow in order, so Equal is 2 and NotIsNull is
    ''' 13.
    ''' </summary>
    LikeWise = 0
    [Between]
    [Equal]
    GreaterThan
    GreaterThanOrEqualTo
    IsEmpty
    IsNull
    LessThan
    LessThanOrEqualTo
    NotBetween
    NotContains
    NotEqual
    NotIsEmpty
    NotIsNull
End Enum
End Namespace
