Imports VelreLor.BusinessObject.Filters
Imports VelreLor.Configuration
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject
Imports System.Resources
Imports System.Reflection
Imports DotNetNuke

''' <summary>
''' Reflection wrappers that the forms and the proxy use to reach business types by name, such
''' as a Shared LoadList or a New&lt;Type&gt; factory.
''' </summary>
Public Class ReflectionHelper

    ''' <summary>
    ''' The lookup ignores case and matches public or non-public, Shared or instance members,
    ''' including inherited Shared ones. An overloaded name raises AmbiguousMatchException, and
    ''' a name that is not found yields Nothing.
    ''' </summary>
    Public Shared Function GetMethod(ByVal ObjectType As System.Type, ByVal method As String) As MethodInfo
        Return ObjectType.GetMethod(method, BindingFlags.IgnoreCase Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy)
    End Function

    ''' <summary>
    ''' No IgnoreCase flag is passed here, unlike GetMethod, so the property name must match its
    ''' case exactly.
    ''' </summary>
    Public Shared Function GetProperty(ByVal ObjectType As Type, ByVal prop As String) As PropertyInfo
        Return ObjectType.GetProperty(prop, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy)
    End Function

    ''' <summary>
    ''' index is passed on to PropertyInfo.GetValue for indexed properties; leave it empty for
    ''' plain ones.
    ''' </summary>
    Public Shared Function GetPropertyValue(ByVal obj As Object, ByVal prop As String, ByVal ParamArray index() As Object) As Object
        Dim p As PropertyInfo = GetProperty(obj.GetType, prop)
        Try
            Dim ar As Object = p.GetValue(obj, index)
            Return ar
        Catch ex As Exception
            ' GetBaseException removes the TargetInvocationException wrapper, so callers see
            ' the innermost exception that the property itself raised.
            Throw ex.GetBaseException()
        End Try
    End Function

    Public Shared Function CallMethod(ByVal obj As Object, ByVal method As String, ByVal ParamArray params() As Object) As Object
        Dim mi As MethodInfo = GetMethod(obj.GetType, method)
        Try
            Return mi.Invoke(obj, params)
        Catch ex As Exception
            Throw ex.GetBaseException()
        End Try
    End Function

    Public Shared Function CallStaticMethod(ByVal curType As Type, ByVal method As String, ByVal ParamArray params() As Object) As Object
        Dim mi As MethodInfo = GetMethod(curType, method)
        Try
            ' Passing Nothing as the target is what invokes a Shared method.
            Return mi.Invoke(Nothing, params)
        Catch ex As Exception
            Throw ex.GetBaseException()
        End Try
    End Function

    ''' <summary>
    ''' Builds a table of property name to value for every property whose CXDBField attribute
    ''' has bit 16 set in Flags. It walks from the object's runtime type up to
    ''' BusinessBaseDerived, which it does not include, so an object whose type is
    ''' BusinessBaseDerived itself gives an empty table.
    ''' </summary>
    Friend Shared Function MakeObjectKeys(ByVal objBO As BusinessObject.BusinessBaseDerived) As Hashtable
        Dim objType As Type = objBO.GetType
        Dim propFldArr As PropertyInfo()
        Dim propFld As PropertyInfo
        Dim objCXDBFieldAttr As CustomAttribute.CXDBFieldAttribute
        Dim arHT As New Hashtable
        Do While (objType IsNot GetType(VelreLor.BusinessObject.BusinessBaseDerived))
            propFldArr = objType.GetProperties(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
            For Each propFld In propFldArr
                ' GetProperties also returns inherited properties, so only those declared on
                ' the current level are taken, and each level is read once as the loop climbs
                ' BaseType.
                If propFld.DeclaringType Is objType Then
                    objCXDBFieldAttr = VelreLor.BusinessObject.CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(propFld)
                    If Not objCXDBFieldAttr Is Nothing AndAlso (objCXDBFieldAttr.Flags And 16) <> 0 Then
                        ' Hashtable.Add throws if two levels each declare a flagged property
                        ' with the same name.
                        arHT.Add(propFld.Name, propFld.GetValue(objBO, Nothing))
                    End If
                End If
            Next
            objType = objType.BaseType()
        Loop
        Return arHT
    End Function
End Class
