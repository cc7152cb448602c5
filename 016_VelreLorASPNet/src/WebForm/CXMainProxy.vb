Imports System.Resources
Imports System.Reflection
Imports System
Imports System.Configuration
Imports System.Web

Imports System.Web.UI
Imports VelreLor.BusinessObject
Imports VelreLor.UserInterface.Layout

Imports System.Drawing


Namespace WebForm
	''' <summary>
	''' Serializable because one instance is stored in Session per user, as out-of-process session
	''' state requires.
	''' </summary>
	<Serializable()> _
	Public Class CXMainProxy
		Implements IApplicationManager
		'clase que administra el acceso al objeto layout

		Private mobjLayout As CXLayoutFile
		Private mobjLookup As Object

		' Resources accessing classes.
		Private mStringResMgr As ResourceManager
		Private mStringResMgrLib As ResourceManager

		Public Sub New(ByVal objectType As Type, ByVal WebForm As System.Web.UI.Page, ByVal UIAssembly As Assembly)
			' The lookup object is created in the business type's assembly from the lookupType
			' setting, and CreateObjectEx resolves types in its namespace. The layout path is Root
			' plus layoutFileName, mapped to disk, with the proxy passed as the layout's
			' IApplicationManager.
			mobjLookup = objectType.Assembly.CreateInstance(ConfigurationSettings.AppSettings("lookupType"))
			'Create a new Layoutfile
			mobjLayout = CXLayoutFile.NewLayoutFile(WebForm.Server.MapPath(ConfigurationSettings.AppSettings("Root") & ConfigurationSettings.AppSettings("layoutFileName")), Me)
			mStringResMgr = New ResourceManager(ConfigurationSettings.AppSettings("StringTableType"), UIAssembly)
			Try
				Dim _bo As VelreLor.ASPNet.WebForm.CXWebFormBase = WebForm
				' The page must derive from CXWebFormBase with a non-Nothing ObjectType. Any
				' failure leaves this manager Nothing, and LoadResStringFromLib then returns an
				' empty string.
				mStringResMgrLib = New ResourceManager(ConfigurationSettings.AppSettings("LibStringTableType"), _bo.ObjectType.Module.Assembly)
			Catch
			End Try
		End Sub

		Public Function CreateObjectEx(ByVal ObjectName As String) As Object Implements UserInterface.Layout.IApplicationManager.CreateObjectEx
			Dim mobjLookupType As Type = mobjLookup.GetType
			Dim obj As Object
			' For example, a lookup type in namespace "N" with the name "Order" resolves "N.Order"
			' and calls its static NewOrder.
			Dim objType As System.Type = mobjLookupType.Assembly.GetType(mobjLookupType.Namespace & "." & ObjectName)
			obj = ReflectionHelper.CallStaticMethod(objType, "New" & ObjectName)

			Try 'Talves este objeto no accesa lookups
				' For an object that is not BusinessBaseDerived the cast raises, the error is
				' ignored, and the object is returned without a lookup.
				CType(obj, BusinessObject.BusinessBaseDerived).LookupObject = mobjLookup
			Catch

			End Try
			Return obj
		End Function

		Public Function GetLayout() As CXLayoutFile Implements UserInterface.Layout.IApplicationManager.GetLayout
			Return mobjLayout
		End Function

		Public Function GetLookup() As Object Implements UserInterface.Layout.IApplicationManager.GetLookup
			Return mobjLookup
		End Function

		''' <summary>
		''' ResourceManager.GetObject gives Nothing for an unknown name.
		''' </summary>
		Public Function LoadResString(ByVal resName As String) As String Implements UserInterface.Layout.IResourceReader.LoadResString
			' Uses the built-in .NET ResourceManager class to get strings from the resource file 
			Return mStringResMgr.GetObject(resName)
		End Function
		Public Function LoadResBMP(ByVal ResName As String) As System.Drawing.Image Implements UserInterface.Layout.IResourceReader.LoadResBMP

		End Function

		Public Function LoadResIcon(ByVal ResName As String) As System.Drawing.Icon Implements UserInterface.Layout.IResourceReader.LoadResIcon

		End Function
		Public Function LoadResStringFromLib(ByVal resName As String) As String Implements UserInterface.Layout.IResourceReader.LoadResStringFromLib
			If mStringResMgrLib Is Nothing Then
				Return String.Empty
			Else
				Return mStringResMgrLib.GetObject(resName)
			End If
		End Function
	End Class
End Namespace
