Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject
Imports System.Reflection

Public Class ReflectionHelper

    ''' <summary>
    ''' The match ignores case, takes static or instance members of any visibility, and includes
    ''' inherited statics. If no method matches, it returns Nothing.
    ''' </summary>
    Public Shared Function GetMethod(ByVal ObjectType As System.Type, ByVal method As String) As System.Reflection.MethodInfo
        Return ObjectType.GetMethod(method, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy)
    End Function

    Public Shared Function GetProperty(ByVal ObjectType As System.Type, ByVal prop As String) As System.Reflection.PropertyInfo
        ' Unlike GetMethod, the property name must match case exactly.
        Return ObjectType.GetProperty(prop, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy)
    End Function

    Public Shared Function GetPropertyValue(ByVal obj As Object, ByVal prop As String, ByVal ParamArray index() As Object) As Object
        Dim pos As System.Reflection.PropertyInfo
        pos = GetProperty(obj.GetType, prop)

        Try
            Return pos.GetValue(obj, index)
        Catch ex As Exception

            ' Reflection wraps errors thrown by the target in TargetInvocationException;
            ' GetBaseException rethrows the innermost exception so callers see the original error.
            Throw ex.GetBaseException
        End Try

    End Function

    Public Shared Function CallMethod(ByVal obj As Object, ByVal method As String, ByVal ParamArray params() As Object) As Object
        Dim m As MethodInfo
        m = GetMethod(obj.GetType, method)

        Try
            Return m.Invoke(obj, params)
        Catch ex As Exception

            Throw ex.GetBaseException
        End Try

    End Function


    ''' <summary>
    ''' Invokes with no target object, so the method found must be static.
    ''' </summary>
    Public Shared Function CallStaticMethod(ByVal curType As Type, ByVal method As String, ByVal ParamArray params() As Object) As Object
        Dim m As MethodInfo
        m = GetMethod(curType, method)

        Try
            Return m.Invoke(Nothing, params)
        Catch ex As Exception

            Throw ex.GetBaseException
        End Try

    End Function

    ''' <summary>
    ''' Collects the values of primary-key properties. It walks from the runtime type up to, but not
    ''' including, BusinessBaseDerived.
    ''' </summary>
    Friend Shared Function MakeObjectKeys(ByVal objBO As BusinessBaseDerived) As System.Collections.Hashtable
        '--------------------------------------------------------
        ' Name:     MakeObjectKeys
        ' Abstract: Return a collection of attribute values
        '           for attributes that is flagged as Key.
        ' Entries:  objBO.
        ' Returns:  Hashtable.
        '--------------------------------------------------------

        Dim objType As System.Type
        Dim aProp As PropertyInfo
        Dim aProps() As PropertyInfo
        Dim aField As CXDBFieldAttribute
        Dim htReturn As New Hashtable

        objType = objBO.GetType

        Do Until objType Is GetType(BusinessBaseDerived)
            aProps = objType.GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            For Each aProp In aProps
                ' The DeclaringType check takes each property once, at the level that declares it.
                ' If two levels declare the same key name, Hashtable.Add throws.
                If aProp.DeclaringType Is objType Then
                    aField = CXDBFieldAttribute.GetDBFieldInfo(aProp)
                    If Not aField Is Nothing _
                    AndAlso (Not ((aField.Flags And CXDBFieldFlags.IsPrimaryKey) = 0)) Then
                        htReturn.Add(aProp.Name, aProp.GetValue(objBO, Nothing))
                    End If

                End If
            Next
            objType = objType.BaseType

        Loop

        Return htReturn

    End Function
End Class
