Imports System.Security.Principal

Namespace Security
    ''' <summary>
    ''' Principal object, which contains the
    ''' application's identity object and allows
    ''' for evaluation of object identity privileges.
    ''' </summary>
    <Serializable()> _
    Public Class CXBusinessPrincipal
        Implements System.Security.Principal.IPrincipal

        Private mIdentity As CXBusinessIdentity

#Region " IPrincipal "

        ''' <summary>
        ''' Returns the application's identity
        ''' object, which exposes the current
        ''' user's credentials.
        ''' </summary>
        Public ReadOnly Property _
          Identity() As System.Security.Principal.IIdentity _
          Implements System.Security.Principal.IPrincipal.Identity
            Get
                Return mIdentity
            End Get
        End Property

        ''' <summary>
        ''' Indicates whether the current user
        ''' is a member of the specified role.
        ''' </summary>
        ''' <param name="Role">The Role to check</param>
        Public Function IsInRole(ByVal Role As String) As Boolean _
           Implements System.Security.Principal.IPrincipal.IsInRole
            Return mIdentity.IsInRole(Role)
        End Function

#End Region

#Region " Security Helper "
#Region " Property "
        Public Function ReadPropertyOK(ByVal curType As System.Type, ByVal PropertyName As String) As Boolean
            With mIdentity
                If .IsAdmin Then Return True
                If ReadOK(curType.Name) = False Then Return False
                'test if there is specific row for this Property
                With .Privileges.Item(curType.Name)
                    If .Children Is Nothing OrElse .Children.Count = 0 Then Return True
                    Try
                        Return (.Children.Item(PropertyName).ObjectPrivilege And IdentityPrivilegeConstant.ipRead) <> 0
                    Catch
                        Return False
                    End Try
                End With
            End With
        End Function

        Public Function WritePropertyOK(ByVal curType As System.Type, ByVal PropertyName As String, Optional ByVal IsNew As Boolean = False) As Boolean
            With mIdentity
                If .IsAdmin Then Return True
                If IsNew Then
                    If InsertOK(curType.Name) = False Then Return False

                    'identify the common pivilege for the object (remember the insert must be >= write)
                    With .Privileges.Item(curType.Name)
                        If .Children Is Nothing OrElse .Children.Count = 0 Then Return True

                        Try
                            Return (.Children.Item(PropertyName).ObjectPrivilege And IdentityPrivilegeConstant.ipInsert) <> 0
                        Catch
                            Return False
                        End Try
                    End With
                Else
                    If WriteOK(curType.Name) = False Then Return False

                    'test if there is specific row for this Property
                    With .Privileges.Item(curType.Name)
                        If .Children Is Nothing OrElse .Children.Count = 0 Then Return True

                        Try
                            Return (.Children.Item(PropertyName).ObjectPrivilege And IdentityPrivilegeConstant.ipWrite) <> 0
                        Catch
                            Return False
                        End Try
                    End With
                End If

            End With
        End Function

#End Region

        Public Function ReadOK(ByVal ObjectName As String) As Boolean
            With mIdentity
                If .IsAdmin Then Return True
                Try
                    Return (.Privileges.Item(ObjectName).ObjectPrivilege And IdentityPrivilegeConstant.ipRead) <> 0
                Catch
                    Return False
                End Try
            End With
        End Function

        Public Function WriteOK(ByVal ObjectName As String) As Boolean
            With mIdentity
                If .IsAdmin Then Return True
                Try
                    Return (.Privileges.Item(ObjectName).ObjectPrivilege And IdentityPrivilegeConstant.ipWrite) <> 0
                Catch
                    Return False
                End Try
            End With
        End Function

        Public Function InsertOK(ByVal ObjectName As String) As Boolean
            With mIdentity
                If .IsAdmin Then Return True
                Try
                    Return (.Privileges.Item(ObjectName).ObjectPrivilege And IdentityPrivilegeConstant.ipInsert) <> 0
                Catch
                    Return False
                End Try
            End With
        End Function

        Public Function DeleteOK(ByVal ObjectName As String) As Boolean
            With mIdentity
                If .IsAdmin Then Return True
                Try
                    Return (.Privileges.Item(ObjectName).ObjectPrivilege And IdentityPrivilegeConstant.ipDelete) <> 0
                Catch
                    Return False
                End Try
            End With
        End Function

        Public Function CreateOK(ByVal ObjectName As String) As Boolean
            Return ReadOK(ObjectName) Or WriteOK(ObjectName) Or InsertOK(ObjectName) Or DeleteOK(ObjectName)
        End Function

#End Region

        ''' <summary>
        ''' Log in with the user name and password given.
        ''' </summary>
        ''' <remarks>
        ''' The application's principle and identity objects are
        ''' set appropriately when this method returns.
        ''' </remarks>
        Public Shared Sub Login(ByVal Username As String, ByVal Password As String)

            Dim p As CXBusinessPrincipal

            ' Create a principal object - note that
            ' it automatically sets Thread.Current...
            p = New CXBusinessPrincipal(Username, Password)

        End Sub

        ''' <summary>
        ''' Change the authenticated user password and re-login
        ''' </summary>
        ''' <param name="Password">Old password</param>
        ''' <param name="NewPassword">New Password</param>
        ''' <returns>True if pwd was updated</returns>
        ''' <remarks></remarks>

        Public Shared Function ChangePassword(ByVal Password As String, ByVal NewPassword As String) As Boolean
            Try
                Dim Id As CXBusinessIdentity = CXBusinessIdentity.LoadIdentity(CType(Threading.Thread.CurrentPrincipal, CXBusinessPrincipal).Identity.Name, Password, NewPassword)
                Return Id.IsAuthenticated
            Catch ex As Exception
                Throw New CXAppException("Change password failed. ", ex)
            End Try
        End Function

        Private Sub New(ByVal Username As String, ByVal Password As String)

            Dim tmpPrincipal As System.Security.Principal.IPrincipal

            Threading.Thread.GetDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.UnauthenticatedPrincipal)

            ' save the current principal
            tmpPrincipal = Threading.Thread.CurrentPrincipal

            ' set the .Net current principal
            Threading.Thread.CurrentPrincipal = Me

            ' set the .Net application domain principal
            Try
                If TypeOf (tmpPrincipal) Is CXBusinessPrincipal = False Then
                    Threading.Thread.GetDomain.SetThreadPrincipal(Me)
                End If
            Catch

            End Try

            ' load the identity
            Try
                mIdentity = CXBusinessIdentity.LoadIdentity(Username, Password)
            Catch
                Threading.Thread.CurrentPrincipal = tmpPrincipal
                Throw
            End Try

        End Sub

    End Class


End Namespace
