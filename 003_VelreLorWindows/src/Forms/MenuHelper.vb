Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject

Namespace Forms
    ''' <summary>
    ''' Adds the layout's menu tree to a menu service depth-first, so each item is added before its
    ''' sub-items and names its parent by key.
    ''' </summary>
    Public Class MenuHelper

        Public Shared Sub InitializeMenuService(ByVal objApp As IWindowsAppManager, ByVal objService As IMenuService)

            Dim Layout As CXLayoutFile
            Layout = objApp.GetLayout

            ' The literals passed to the ByRef parameters start the whole tree with no pending
            ' group break and group number 0.
            AddButtons(Layout.Menus, objService, False, 0)

        End Sub

        ''' <summary>
        ''' BeginGroup and lngGroup are ByRef and are threaded through the recursion, so a divider
        ''' inside one branch still affects the next entry at any level.
        ''' </summary>
        Private Shared Sub AddButtons(ByVal items As CXTButtons, ByVal objService As IMenuService, ByRef BeginGroup As Boolean, ByRef lngGroup As Integer)

            Dim objButton As CXTButton, objParent As CXTButton, strParentKey As String
            Dim oImage As Object

            For Each objButton In items
                objParent = objButton.ParentButton
                strParentKey = String.Empty
                If Not objParent Is Nothing Then strParentKey = objParent.Key

                ' Entries not in the Submenu style are real commands; the BMP image is preferred
                ' and the plain icon is the fallback.
                If objButton.Style <> CXButtonStyle.Submenu Then
                    oImage = objButton.StyleBMPIcon
                    If oImage Is Nothing Then oImage = objButton.StyleIcon

                    objService.AddButton(objButton.Key, objButton.CaptionText, oImage, objButton.ToolTipText, _
                         Nothing, BeginGroup, objButton.ShortCutKey, objButton.Style, _
                         "Group" & CStr(lngGroup), 0, True, strParentKey)
                    BeginGroup = False
                Else
                    objService.AddButton(objButton.Key, objButton.CaptionText, Nothing, objButton.ToolTipText, _
                        Nothing, False, objButton.ShortCutKey, objButton.Style, _
                        "Group" & CStr(lngGroup), 0, True, strParentKey)
                    ' A Submenu-style item acts as a divider: it is added without an image, then
                    ' the next entry starts a group and takes the next number. For A, divider, B,
                    ' A and the divider land in Group0, and B lands in Group1 with a group break.
                    BeginGroup = True
                    lngGroup = lngGroup + 1
                End If

                AddButtons(objButton.SubItems, objService, BeginGroup, lngGroup)
            Next

        End Sub

    End Class
End Namespace
