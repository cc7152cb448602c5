Imports System.Web.UI
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject
Imports System.Reflection
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.ASPNet.WebForm

Namespace WebForm
Public Class CXWebFormBase
    Inherits System.Web.UI.Page
    Implements ICXWebBase

    ''' <summary>
    ''' Reads the Root application setting once per session and caches it in Session under the key
    ''' "StringRoot", which is the type name String plus the suffix Root. If the setting is missing,
    ''' Nothing cannot be stored, so the setting is read again on every call.
    ''' </summary>
    Public Function GetRoot() As String Implements ICXWebBase.GetRoot
        '-------------------------------------------------------
        'Retrieve AppRoot setting from Web.config and cache it
        '-------------------------------------------------------
        Dim value As Object
        Dim strRoot As String
        value = GetValueFromSession(GetType(String), True, "Root")
        If value Is Nothing Then
            strRoot = Configuration.ConfigurationSettings.AppSettings("Root")
            SetValueToSession(strRoot, True, "Root")
        Else
            strRoot = CStr(value)
        End If
        Return strRoot
    End Function

    Public Shared Function GetGlobalResourceString(ByVal name As String) As String
        Return Resources.Strings.GetResourceString(name)
    End Function

    ''' <summary>
    ''' The key is the requested type's name plus the suffix, so GetType(Hashtable) with suffix
    ''' "grdOrders" reads "HashtablegrdOrders". bGlobal chooses Session, which lasts for the user
    ''' session, over ViewState, which lasts for this page only. Any error during the lookup yields
    ''' Nothing, the same result as a missing key.
    ''' </summary>
    Protected Function GetValueFromSession(ByVal curType As Type, Optional ByVal bGlobal As Boolean = False, Optional ByVal sSubfix As String = "") As Object
        Try
            If bGlobal Then
                Return Session(curType.Name & sSubfix)
            Else
                Return ViewState(curType.Name & sSubfix)
            End If
        Catch
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' The key uses the value's runtime type name, so a read finds the value only when it asks for
    ''' that exact type; a subclass instance is stored under its own name. A Nothing value is never
    ''' stored because GetType fails and the error is swallowed.
    ''' </summary>
    Protected Sub SetValueToSession(ByVal Value As Object, Optional ByVal bGlobal As Boolean = False, Optional ByVal sSubfix As String = "")
        Try
            If bGlobal Then
                Session(Value.GetType().Name & sSubfix) = Value
            Else

                ViewState(Value.GetType().Name & sSubfix) = Value
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The business object must derive from BusinessBaseDerived or the cast throws.
    ''' </summary>
    Protected Function MakeObjectKeys(ByVal objBO As CSLA.BusinessBase) As System.Collections.Hashtable
        Return ReflectionHelper.MakeObjectKeys(CType(objBO, BusinessBaseDerived))

    End Function

    Protected Sub SaveGridKeys(ByVal objGrid As Control, ByVal objBO As CSLA.BusinessBase)
        '--------------------------------------------------------
        ' Name:     SaveGridKeys
        ' Abstract: Save the object's keys for the grid,
        '           or clear them for a new object.
        '--------------------------------------------------------

        If objBO.IsNew Then
            ' Writes ViewState directly because SetValueToSession cannot store Nothing; the key is
            ' the same one LoadGridKeys reads.
            ViewState(GetType(Hashtable).Name & objGrid.ID) = Nothing
        Else
            SetValueToSession(MakeObjectKeys(objBO), False, objGrid.ID)
        End If

    End Sub

    Protected Function LoadGridKeys(ByVal objGrid As Control) As Hashtable
        Return CType(GetValueFromSession(GetType(Hashtable), False, objGrid.ID), System.Collections.Hashtable)

    End Function

    Public ReadOnly Property Proxy() As IApplicationManager Implements ICXWebBase.Proxy
        Get
            '----------------------------------------------------
            ' Name: 		Proxy Property
            ' Abstract: 	Return a ProxyInstance where object names are available
            ' return: 	ProxyInstance
            '----------------------------------------------------

            Dim mProxy As CXMainProxy

            ' One proxy is kept per user session under the key CXMainProxy, so the first page that
            ' builds it fixes the object type and resource assembly for every later page.
            mProxy = CType(GetValueFromSession(GetType(CXMainProxy), True), CXMainProxy)
            If mProxy Is Nothing Then
                ' In ASP.NET the generated page class derives from the code-behind class, so
                ' BaseType's assembly is the one that holds the page code.
                mProxy = New CXMainProxy(ObjectType, Me, Me.GetType().BaseType.Module.Assembly)
                SetValueToSession(mProxy, True)
            End If
            Return mProxy
        End Get
    End Property

    ''' <summary>
    ''' Yields Nothing unless a derived page overrides it; Proxy passes this type to CXMainProxy.
    ''' </summary>
    Public Overridable ReadOnly Property ObjectType() As System.Type Implements ICXWebBase.ObjectType

        Get

        End Get
    End Property

End Class
End Namespace
