Imports CSLA.DataPortal
Imports CSLA.Core
Namespace Security
    <Serializable()> _
      Public Class CXBusinessIdentityPrivileges
        Inherits BindableCollectionBase

        Private mLegal As Boolean = False
#Region " Business Methods "

        Default Public ReadOnly Property Item(ByVal Index As Integer) As CXBusinessIdentityPrivilege
            Get
                Return DirectCast(List(Index), CXBusinessIdentityPrivilege)
            End Get

        End Property

        Default Public ReadOnly Property Item(ByVal ObjectName As String) As CXBusinessIdentityPrivilege
            Get
                For intCount As Integer = 0 To Me.List.Count - 1
                    If DirectCast(List(intCount), CXBusinessIdentityPrivilege).ObjectName = ObjectName Then
                        Return DirectCast(List(intCount), CXBusinessIdentityPrivilege)
                    End If
                Next
                Return Nothing
            End Get
        End Property

#End Region

#Region " Constructor "

        Friend Sub New()
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            AllowEdit = False
            AllowRemove = False
            AllowNew = False
        End Sub
#End Region

#Region " Internal Methods "

        Friend Sub Add(ByVal ObjectName As String, ByVal Privilege As IdentityPrivilegeConstant, Optional ByVal Children As CXBusinessIdentityPrivileges = Nothing)
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            mLegal = True
            Dim objIdentityPrivilege As CXBusinessIdentityPrivilege

            If Me.Contains(ObjectName) Then
                objIdentityPrivilege = Me.Item(ObjectName)

                'Check if the privilege is not already there
                If (objIdentityPrivilege.ObjectPrivilege And Privilege) = 0 Then
                    objIdentityPrivilege.ObjectPrivilege = objIdentityPrivilege.ObjectPrivilege Or Privilege
                End If
            Else
                'If it is not there we add it
                objIdentityPrivilege = New CXBusinessIdentityPrivilege

                objIdentityPrivilege.ObjectName = ObjectName
                objIdentityPrivilege.ObjectPrivilege = Privilege
                objIdentityPrivilege.Children = Children

                'Call collection base to add the new item
                List.Add(objIdentityPrivilege)
            End If
            mLegal = False
        End Sub

        Friend Sub Remove(ByVal ObjectName As String)
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            mLegal = True
            For intCount As Integer = 0 To Me.List.Count - 1
                If DirectCast(List(intCount), CXBusinessIdentityPrivilege).ObjectName = ObjectName Then
                    'If the object is in the list we remove it.
                    'Call collection base to remove the object
                    List.Remove(List(intCount))
                    Exit For
                End If
            Next
            mLegal = False
        End Sub

        Friend Function Contains(ByVal ObjectName As String) As Boolean
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            For intCount As Integer = 0 To Me.List.Count - 1
                If DirectCast(List(intCount), CXBusinessIdentityPrivilege).ObjectName = ObjectName Then
                    'If the object is in the list we return True.
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region " Collection Overrides "
        Protected Overrides Sub OnClear()
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            'Check if the caller is a friend. If not this is not a legal operation
            If mLegal = False Then
                Throw New NotSupportedException("Clear is an invalid operation")
            End If
        End Sub

        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            'Check if the caller is a friend. If not this is not a legal operation
            If mLegal = False Then
                Throw New NotSupportedException("Insert is an invalid operation")
            End If
        End Sub

        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            'Check if the caller is a friend. If not this is not a legal operation
            If mLegal = False Then
                Throw New NotSupportedException("Remove is an invalid operation")
            End If
        End Sub

        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            'Cannot be called by consumers.
            'Can only be called by IBusinessLookupObject methods.
            'Check if the caller is a friend. If not this is not a legal operation
            If mLegal = False Then
                Throw New NotSupportedException("Changing an element is an invalid operation")
            End If
        End Sub
#End Region


    End Class
End Namespace
