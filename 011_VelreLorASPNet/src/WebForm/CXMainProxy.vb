Imports System.Reflection
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Configuration
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Resources
Namespace WebForm
''' <summary>
''' Kept in Session by CXWebFormBase.Proxy, which is why the class is marked serializable.
''' </summary>
<Serializable()> Public Class CXMainProxy
    Implements IApplicationManager

    Dim mobjLayout As CXLayoutFile
    ''' <summary>
    ''' Created from the lookupType setting; its type's namespace and assembly are also where
    ''' CreateObjectEx looks up business types.
    ''' </summary>
    Dim mobjLookup As Object

    Dim mStringResMgr As System.Resources.ResourceManager
    Dim mStringResMgrLib As System.Resources.ResourceManager


    Public Sub New(ByVal objectType As Type, ByVal WebForm As System.Web.UI.Page, ByVal UIAssembly As System.Reflection.Assembly)

        ' Assembly.CreateInstance yields Nothing when the named type is not in objectType's
        ' assembly, so objectType must not be Nothing here.
        mobjLookup = objectType.Assembly.CreateInstance(ConfigurationSettings.AppSettings("lookupType"))

        '---------------------------------------------------------------------------------
        '- Loading layout file. default to the suggested layout name.
        '- Layout file name should be retrieved from the XML section.
        '---------------------------------------------------------------------------------
        mobjLayout = CXLayoutFile.NewLayoutFile(WebForm.Server.MapPath(ConfigurationSettings.AppSettings("Root") + ConfigurationSettings.AppSettings("layoutFileName")), Me)

        mStringResMgr = New System.Resources.ResourceManager(ConfigurationSettings.AppSettings("StringTableType"), UIAssembly)

        Try
            Dim myForm As CXWebFormBase

            myForm = CType(WebForm, CXWebFormBase)
            ' A failure here leaves the library resource manager Nothing, and LoadResStringFromLib
            ' then returns an empty string.
            mStringResMgrLib = New System.Resources.ResourceManager(ConfigurationSettings.AppSettings("LibStringTableType"), myForm.ObjectType.Module.Assembly)
        Catch
        End Try

    End Sub

    Public Function CreateObjectEx(ByVal ObjectName As String) As Object Implements IApplicationManager.CreateObjectEx

        Dim objLookupType As Type
        Dim objObjectType As Type
        Dim objObject As Object
        objLookupType = mobjLookup.GetType()
        ' With lookup type App.Biz.Lookup and ObjectName Customer, the type App.Biz.Customer is
        ' loaded, and its static newCustomer is then found case-insensitively.
        objObjectType = objLookupType.Assembly.GetType(objLookupType.Namespace & "." & ObjectName)

        Dim args As Object()
        objObject = ReflectionHelper.CallStaticMethod(objObjectType, "new" & ObjectName, args)

        Try
            ' Objects that are not BusinessBaseDerived fail this cast silently and are returned
            ' without a lookup object.
            CType(objObject, BusinessObject.BusinessBaseDerived).LookupObject = CType(mobjLookup, BusinessObject.LookupBase)
        Catch
        End Try

        Return objObject

    End Function

    Public Function GetLayout() As CXLayoutFile Implements IApplicationManager.GetLayout

        Return mobjLayout

    End Function

    Public Function GetLookup() As Object Implements IApplicationManager.GetLookup

        Return mobjLookup

    End Function

    Public Function LoadResString(ByVal resName As String) As String Implements IApplicationManager.LoadResString
        Return CStr(mStringResMgr.GetObject(resName))
    End Function

    Public Function LoadResBMP(ByVal ResName As String) As System.Drawing.Image Implements IApplicationManager.LoadResBMP

    End Function

    Public Function LoadResIcon(ByVal ResName As String) As System.Drawing.Icon Implements IApplicationManager.LoadResIcon

    End Function

    Public Function LoadResStringFromLib(ByVal resName As String) As String Implements IApplicationManager.LoadResStringFromLib

        If mStringResMgrLib Is Nothing Then
            Return String.Empty
        End If

        Return CStr(mStringResMgrLib.GetObject(resName))

    End Function


End Class

End Namespace
