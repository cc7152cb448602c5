Imports System.Reflection

Namespace Forms

    ''' <summary>
    ''' Looks up members by name on any type and calls them through reflection. GetMethod and
    ''' GetProperty share one set of binding flags: names match case-insensitively, and members may
    ''' be public or non-public, static or instance, including inherited statics. The value and call
    ''' helpers resolve the member through these two lookups and then invoke it. A failure raised
    ''' inside the invoked member reaches the caller as its innermost exception, not as a reflection
    ''' wrapper.
    ''' </summary>
    Public Class ReflectionHelper
        ''' <summary>
        ''' True only for strict subclasses, so a type compared with itself, or a class checked
        ''' against an interface it implements, gives False.
        ''' </summary>
        Public Shared Function TypeInheritsFrom(ByVal TypeToCheck As Type, ByVal CheckAgainst As Type) As Boolean
            Return TypeToCheck.IsSubclassOf(CheckAgainst)
        End Function

        Public Shared Function GetMethod(ByVal ObjectType As Type, ByVal method As String) As MethodInfo
            'Get Default BindingFlags
            Dim bf As BindingFlags
            ' IgnoreCase lets "customerid" find CustomerID, and FlattenHierarchy adds public and
            ' protected static members declared on base types.
            bf = CType(Reflection.BindingFlags.IgnoreCase, BindingFlags) Or _
                Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or _
                Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance Or _
                Reflection.BindingFlags.FlattenHierarchy

            ' Returns Nothing when no method has this name; if the name matches several overloads,
            ' Type.GetMethod throws AmbiguousMatchException.
            Return ObjectType.GetMethod(method, bf)
        End Function

        Public Shared Function GetProperty(ByVal ObjectType As Type, ByVal prop As String) As PropertyInfo
            'Get Default BindingFlags
            Dim bf As BindingFlags
            bf = CType(Reflection.BindingFlags.IgnoreCase, BindingFlags) Or _
                Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or _
                Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance Or _
                Reflection.BindingFlags.FlattenHierarchy

            Return ObjectType.GetProperty(prop, bf)
        End Function

        Public Shared Function GetPropertyValue(ByVal obj As Object, ByVal prop As String, ByVal ParamArray index As Object()) As Object
            Dim oPro As PropertyInfo, oRes As Object
            ' Resolves against the runtime type of obj, so members added by a subclass are found
            ' even when the caller holds a base-type reference; index is empty for plain
            ' properties.
            oPro = GetProperty(obj.GetType, prop)

            Try
                oRes = oPro.GetValue(obj, index)
            Catch ex As Exception
                ' GetBaseException unwraps TargetInvocationException so callers catch the member's
                ' own exception type, and the stack trace restarts at this throw.
                Throw ex.GetBaseException
            End Try

            Return oRes
        End Function

        Public Shared Function CallMethod(ByVal obj As Object, ByVal method As String, ByVal ParamArray params As Object()) As Object
            Dim oMeth As MethodInfo, oRes As Object

            oMeth = GetMethod(obj.GetType(), method)

            Try
                oRes = oMeth.Invoke(obj, params)
            Catch ex As Exception
                Throw ex.GetBaseException
            End Try

            Return oRes
        End Function

        Public Shared Function CallStaticMethod(ByVal curType As Type, ByVal method As String, ByVal ParamArray params As Object()) As Object
            Dim oMeth As MethodInfo, oRes As Object

            oMeth = GetMethod(curType, method)

            Try
                ' With Nothing as the target, the method named must be static.
                oRes = oMeth.Invoke(Nothing, params)
            Catch ex As Exception
                Throw ex.GetBaseException
            End Try

            Return oRes
        End Function
    End Class


End Namespace
