Imports CSLA
Namespace CustomAttribute
    ''' <summary>
    ''' Use to specify that this Command use transaction for database update
    ''' </summary>
    ''' <remarks></remarks>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=False)> _
    Public Class TransactionalAttribute
        Inherits Attribute
    End Class

End Namespace
