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
    ' Other names the program uses for the same operators
    EqualTo = [Equal]
    cxEqual = [Equal]
    [Equals] = [Equal]
    GreaterThanOrEqual = GreaterThanOrEqualTo
    GreaterEqualThan = GreaterThanOrEqualTo
    LessThanOrEqual = LessThanOrEqualTo
    LessEqualThan = LessThanOrEqualTo
    [Like] = LikeWise
    NotLike = NotContains
End Enum
End Namespace
