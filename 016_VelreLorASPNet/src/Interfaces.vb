Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports VelreLor.UserInterface.Layout
Imports System.Reflection

Public Class ReflectionHelper
	''' <summary>
	''' Looks up a method by name alone, so the type must have only one method with that name.
	''' The flags also reach private and static members, and FlattenHierarchy reaches public and
	''' protected statics inherited from base types.
	''' </summary>
	Public Shared Function GetMethod(ByVal ObjectType As Type, ByVal method As String) As MethodInfo
		Return ObjectType.GetMethod(method, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.FlattenHierarchy)
	End Function

	Public Shared Function GetProperty(ByVal ObjectType As Type, ByVal prop As String) As PropertyInfo
		Return ObjectType.GetProperty(prop, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.FlattenHierarchy)
	End Function

	Public Shared Function GetPropertyValue(ByVal obj As Object, ByVal prop As String, ByVal ParamArray index() As Object) As Object
		' we use reflection to call method declared in derived classes
		Dim info As PropertyInfo = GetProperty(obj.GetType(), prop)
		Try
			' GetValue wraps an exception thrown by the getter in a TargetInvocationException.
			' Rethrowing GetBaseException hands callers the innermost exception instead.
			Return info.GetValue(obj, index)
		Catch e As Exception
			Throw e.GetBaseException
		End Try
	End Function

	Public Shared Function CallMethod(ByVal obj As Object, ByVal method As String, ByVal ParamArray params() As Object) As Object
		' we use reflection to call method declared in derived classes
		Dim info As MethodInfo = GetMethod(obj.GetType(), method)
		Try
			Return info.Invoke(obj, params)
		Catch e As Exception
			' Same unwrapping as GetPropertyValue, so callers see the exception raised inside
			' the invoked method.
			Throw e.GetBaseException
		End Try
	End Function

	Public Overloads Shared Function CallStaticMethod(ByVal curType As System.Type, ByVal method As String, ByVal ParamArray params() As Object) As Object
		' we use reflection to call method declared in derived classes
		Dim info As MethodInfo = GetMethod(curType, method)
		Try
			' The target is Nothing because the method is static. curType need not declare it,
			' since FlattenHierarchy also finds public statics on base classes.
			Return info.Invoke(Nothing, params)
		Catch e As Exception
			Throw e.GetBaseException
		End Try
	End Function

	Friend Shared Function MakeObjectKeys(ByVal objBO As BusinessObject.BusinessBaseDerived) As Hashtable
		'Guardo los valores de las keys de las llaves del objecto para crear el nuevo row en el grid
		Dim objType As Type = objBO.GetType
		Dim property_info As PropertyInfo
		Dim properties As PropertyInfo()
		Dim objKeys As New Hashtable
		' Walks from the runtime type up the chain and stops before BusinessBaseDerived, so
		' only the derived levels are examined. The object must derive from that class.
		While objType IsNot GetType(BusinessObject.BusinessBaseDerived)
			properties = objType.GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
			Dim FieldInfo As BusinessObject.CustomAttribute.CXDBFieldAttribute
			For Each property_info In properties
				' GetProperties also returns inherited members, so each property is checked
				' only at the level that declares it. Two levels declaring a key with the same
				' name make Hashtable.Add raise ArgumentException.
				If property_info.DeclaringType Is objType Then
					FieldInfo = BusinessObject.CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(property_info)
					' Only properties with a CXDBField attribute carrying the PrimaryKey flag
					' are kept. The map goes from property name to current value and is empty
					' when no key is marked.
					If (FieldInfo IsNot Nothing) AndAlso ((FieldInfo.Flags) And BusinessObject.CustomAttribute.CXDBFieldAttribute.CXDBFieldFlags.PrimaryKey) Then
						objKeys.Add(property_info.Name, property_info.GetValue(objBO, Nothing))
					End If
				End If
			Next
			objType = objType.BaseType
		End While
		Return objKeys
	End Function


End Class

Public Class Interfaces
End Class
