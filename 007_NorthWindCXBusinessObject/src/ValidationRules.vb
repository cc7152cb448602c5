''' <summary>
''' Each shared rule reads the property it is registered for by name through late-bound
''' CallByName on the target, so one function can serve any property. It returns True when the
''' rule holds.
''' </summary>
Friend Class ValidationRules
    Inherits VelreLor.BusinessObject.ValidationRulesBase

#Region "Custom Code"
    ' You may add code here and regenerate, as this will never be overwritten
    <CSLA.BrokenRules.Description("You have to enter a date equals or later than today.")> _
    Public Shared Function rlAfterToday(ByVal target As Object, ByVal e As CSLA.BrokenRules.RuleArgs) As Boolean
        ' The cast throws InvalidCastException if the target is not a CSLA.BusinessBase. Only
        ' new objects are checked, so loaded records keep past dates without breaking the
        ' rule.
        Dim bo As CSLA.BusinessBase = CType(target, CSLA.BusinessBase)
        If bo.IsNew Then
            Dim [Date] As String = CStr(CallByName(target, e.PropertyName, CallType.Get))
            ' A value that does not parse as a date passes, e.g. "abc". DateTime.Today is
            ' midnight, so any time today passes.
            If IsDate([Date]) Then
                Return CDate([Date]) >= DateTime.Today
            Else
                Return True
            End If
        End If
        Return True
    End Function

    <CSLA.BrokenRules.Description("Price must be greater than $0.01.")> _
    Public Shared Function rlPrice(ByVal target As Object, ByVal e As CSLA.BrokenRules.RuleArgs) As Boolean
        ' Late-bound comparison: exactly 0.01 fails and 0.02 passes.
        Return CallByName(target, e.PropertyName, CallType.Get) > 0.01
    End Function

    <CSLA.BrokenRules.Description("Discount rate must be in a range from 0% to 50%")> _
    Public Shared Function rlDiscount(ByVal target As Object, ByVal e As CSLA.BrokenRules.RuleArgs) As Boolean
        ' Both bounds are inclusive: 0 and 0.5 pass, 0.51 fails. And evaluates both sides.
        Return (CallByName(target, e.PropertyName, CallType.Get) >= 0) And (CallByName(target, e.PropertyName, CallType.Get) <= 0.5)
    End Function

    <CSLA.BrokenRules.Description("Serial Number must be 10 characters and the first character must be 'A'")> _
    Public Shared Function rlSerialNumber(ByVal target As Object, ByVal e As CSLA.BrokenRules.RuleArgs) As Boolean
        ' Nine or eleven characters fail here, so Chars(0) below always has a character to
        ' read.
        If Len(CallByName(target, e.PropertyName, CallType.Get)) <> 10 Then
            Return False
        End If
        ' The comparison is case-sensitive, so "a123456789" fails.
        If CStr(CallByName(target, e.PropertyName, CallType.Get)).Chars(0) <> "A" Then
            Return False
        End If
        Return True
    End Function

    <CSLA.BrokenRules.Description("Category name cannot contain '@'.")> _
    Public Shared Function rlCategoryName(ByVal target As Object, ByVal e As CSLA.BrokenRules.RuleArgs) As Boolean
        ' With a binary compare, InStr returns 0 only when '@' is absent, so "Food@Home"
        ' fails.
        Return InStr(CStr(CallByName(target, e.PropertyName, CallType.Get)), "@", CompareMethod.Binary) = 0
    End Function
#End Region

End Class
