Imports ResourceManager = System.Resources.ResourceManager
Imports System.Reflection
Imports VelreLor.Configuration
Imports VelreLor.UserInterface.Layout
Imports System.Drawing

''' <summary>
''' Marked Serializable because it is stored in Session, which out-of-process session modes
''' serialize.
''' </summary>
<Serializable()> _
Public Class CXMainProxy
    Implements IApplicationManager

    Dim mobjLayout As CXLayoutFile
    Dim mobjLookup As Object
    Private mStringResMgr As ResourceManager
    Private mStringResMgrLib As ResourceManager


    ''' <summary>
    ''' The string table must exist before ID_CONFIGNAME is read. The config name is then set before
    ''' the AppSettings reads that choose the lookup type, the layout file and the library string
    ''' table.
    ''' </summary>
    Public Sub New(ByVal WebForm As CXWebFormBase)
        ' Resources come from the assembly of the form's base type, not from the runtime form
        ' type's assembly.
        mStringResMgr = New ResourceManager( _
            "StringTable", WebForm.GetType().BaseType.Assembly)
        ConfigurationSettings.SetConfigName(LoadResString("ID_CONFIGNAME"))
        ' The lookup type is named in AppSettings and created in the business type's assembly, so
        ' WebForm.ObjectType must be available when the proxy is built.
        mobjLookup = WebForm.ObjectType.Assembly.CreateInstance(ConfigurationSettings.AppSettings("lookupType"))
        mobjLayout = CXLayoutFile.NewLayoutFile(WebForm.Server.MapPath(ConfigurationSettings.AppSettings("Root") & ConfigurationSettings.AppSettings("layoutFileName")), Me)
        '-- lib' string table
        Try
            ' If the library string table cannot be created, the error is ignored and it stays
            ' Nothing, so LoadResStringFromLib returns an empty string.
            mStringResMgrLib = New ResourceManager( _
                ConfigurationSettings.AppSettings("LibStringTableType"), WebForm.ObjectType.Module.Assembly)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Resolves ObjectName in the lookup object's assembly and namespace, then calls its Shared
    ''' "new" plus ObjectName factory, matched case-insensitively. It attaches the lookup object
    ''' when the result is a BusinessBaseDerived; otherwise the failed cast is ignored.
    ''' </summary>
    Public Function CreateObjectEx(ByVal ObjectName As String) As Object Implements IApplicationManager.CreateObjectEx
        Dim objType As Type = mobjLookup.GetType()
        Dim result As Object
        objType = objType.Assembly.GetType(objType.Namespace + "." + ObjectName)
        Dim params() As Object
        result = ReflectionHelper.CallStaticMethod(objType, "new" & ObjectName, params)
        Try
            CType(result, VelreLor.BusinessObject.BusinessBaseDerived).LookupObject = CType(mobjLookup, VelreLor.BusinessObject.LookupBase)
        Catch
        End Try
        Return result
    End Function

    Public Function GetLayout() As CXLayoutFile Implements IApplicationManager.GetLayout
        Return mobjLayout
    End Function

    Public Function GetLookup() As Object Implements IApplicationManager.GetLookup
        Return mobjLookup
    End Function

    Public Function LoadResString(ByVal resName As String) As String Implements IResourceReader.LoadResString
        Return CStr(mStringResMgr.GetObject(resName))
    End Function
    Public Function LoadResBMP(ByVal ResName As String) As System.Drawing.Image Implements IResourceReader.LoadResBMP

    End Function
    Public Function LoadResIcon(ByVal ResName As String) As System.Drawing.Icon Implements IResourceReader.LoadResIcon

    End Function
    Public Function LoadResStringFromLib(ByVal resName As String) As String Implements IResourceReader.LoadResStringFromLib
        If mStringResMgrLib Is Nothing Then
            Return String.Empty
        Else
            Return CStr(mStringResMgrLib.GetObject(resName))
        End If
    End Function

End Class
