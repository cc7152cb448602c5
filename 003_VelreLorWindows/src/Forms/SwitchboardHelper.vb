Imports System.Drawing
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject

Namespace Forms
    ''' <summary>
    ''' Fills a switchboard service with groups and items taken from the application layout,
    ''' creating each category group the first time an item needs it.
    ''' </summary>
    Public Class SwitchboardHelper

        ''' <summary>
        ''' oPic is left unchanged when the layout has no application icon, so the caller's local
        ''' stays Nothing.
        ''' </summary>
        Private Shared Sub GetProjectLayout(ByVal objApp As IWindowsAppManager, ByRef oPic As Image, ByRef sText As String)
            Dim oLayout As CXLayoutFile
            oLayout = objApp.GetLayout()

            If Not oLayout.ApplicationIcon Is Nothing Then oPic = oLayout.ApplicationIcon.ToBitmap
            sText = oLayout.ApplicationTitle
        End Sub

        Private Shared Function CheckCategoryNode(ByVal objApp As IWindowsAppManager, ByVal objSWService As ISwitchboardService, ByVal objO As CXObjectLay) As String
            Dim sKey As String, sText As String, oPic As Image

            ' Comparing a string with Nothing in Visual Basic is also true for an empty string, so
            ' blank and missing categories both go to the default group keyed "a0", shown with the
            ' application's icon and title.
            If objO.CategoryText = Nothing Then
                sKey = "a0"
                GetProjectLayout(objApp, oPic, sText)
            Else
                ' MakeCategoryKey always adds the "___" prefix, so a category key never equals
                ' "a0".
                sKey = MakeCategoryKey(objO.CategoryText)
                sText = objO.CategoryText
                oPic = objO.CategoryImageObject

                If Not oPic Is Nothing Then
                    ' Magenta is treated as the transparent colour of category bitmaps.
                    CType(oPic, System.Drawing.Bitmap).MakeTransparent(Color.Magenta)
                Else
                    ' A category without an image uses the large menu icon from the application's
                    ' resources, and objApp must also implement IResourceReader for this cast to
                    ' succeed.
                    oPic = CType(objApp, VelreLor.UserInterface.Layout.IResourceReader).LoadResIcon("ID_Menu32").ToBitmap()
                End If

            End If

            ' Only the first item of a category creates the group, so its text, image and
            ' LargeCategoryImage flag decide how the group looks; later items of that category
            ' only receive the key back.
            If Not objSWService.IsGroupExisted(sKey) Then
                objSWService.AddGroup(sKey, sText, oPic, objO.LargeCategoryImage)
            End If

            CheckCategoryNode = sKey
        End Function

        ''' <summary>
        ''' Follows the same steps as the CXObjectLay overload, but for switchboard items listed
        ''' explicitly in the layout.
        ''' </summary>
        Private Shared Function CheckCategoryNode(ByVal objApp As IWindowsAppManager, ByVal objSWService As ISwitchboardService, ByVal objO As CXSWItem) As String
            Dim sKey As String, sText As String, oPic As Image

            If objO.CategoryText = Nothing Then
                sKey = "a0"
                GetProjectLayout(objApp, oPic, sText)
            Else
                sKey = MakeCategoryKey(objO.CategoryText)
                sText = objO.CategoryText
                oPic = objO.CategoryImageObject

                If Not oPic Is Nothing Then
                    CType(oPic, System.Drawing.Bitmap).MakeTransparent(Color.Magenta)
                Else
                    oPic = CType(objApp, VelreLor.UserInterface.Layout.IResourceReader).LoadResIcon("ID_Menu32").ToBitmap()
                End If

            End If

            If Not objSWService.IsGroupExisted(sKey) Then
                objSWService.AddGroup(sKey, sText, oPic, objO.LargeCategoryImage)
            End If

            CheckCategoryNode = sKey
        End Function

        Private Shared Function MakeCategoryKey(ByVal strCategory As String) As String
            ' Spaces become underscores, so "Sales Orders" yields "___Sales_Orders", and the
            ' categories "A B" and "A_B" end up in one group.
            MakeCategoryKey = "___" + strCategory.Replace(" ", "_")
        End Function

        ''' <summary>
        ''' Calls BeforeInitialization and Clear first and AfterInitialization last, so the service
        ''' is rebuilt from nothing on each call.
        ''' </summary>
        Public Shared Sub InitializeSwitchboardService(ByVal objApp As IWindowsAppManager, ByVal objSWService As ISwitchboardService, ByVal objSWHost As ISwitchboardHost)
            objSWService.BeforeInitialization(objSWHost, objApp)
            objSWService.Clear()

            Dim Layout As CXLayoutFile, oPic As Object, oFormatStyle As CXFormatStyle, oSWItem As CXSWItem
            Dim sGroupKey As String, sItemCaption As String, sItem As CXObjectLay

            Layout = objApp.GetLayout
            ' When there are no explicit switchboard items, every object layout flagged
            ' ShowInSwitchboard becomes an item, in layout order, keyed by its Name.
            If Layout.CXSWItems.Count = 0 Then

                For Each sItem In Layout.CXObjectLays
                    If sItem.ShowInSwitchboard Then
                        ' The group is made sure of before its item is added, so AddGroupItem
                        ' always receives a key that the service already holds.
                        sGroupKey = CheckCategoryNode(objApp, objSWService, sItem)

                        oPic = Nothing
                        oFormatStyle = sItem.FormatStyle
                        If Not oFormatStyle Is Nothing Then
                            ' Large mode prefers StyleBigBMPIcon and falls back to StyleBigIcon,
                            ' while small mode uses StyleBMPIcon and then StyleIcon. A BMP gets
                            ' magenta made transparent, and an icon is converted to a bitmap.
                            If sItem.LargeCategoryImage Then
                                oPic = oFormatStyle.StyleBigBMPIcon
                                If Not oPic Is Nothing Then
                                    CType(oPic, System.Drawing.Bitmap).MakeTransparent(Color.Magenta)
                                ElseIf Not oFormatStyle.StyleBigIcon Is Nothing Then
                                    oPic = oFormatStyle.StyleBigIcon.ToBitmap
                                End If
                            Else
                                oPic = oFormatStyle.StyleBMPIcon
                                If Not oPic Is Nothing Then
                                    CType(oPic, System.Drawing.Bitmap).MakeTransparent(Color.Magenta)
                                ElseIf Not oFormatStyle.StyleIcon Is Nothing Then
                                    oPic = oFormatStyle.StyleIcon.ToBitmap
                                End If
                            End If
                        End If
                        ' An item with no format-style image gets the resource icon "ID_Menu32" in
                        ' large mode or "ID_Menu" in small mode.
                        If oPic Is Nothing Then
                            If sItem.LargeCategoryImage Then
                                oPic = CType(objApp, VelreLor.UserInterface.Layout.IResourceReader).LoadResIcon("ID_Menu32").ToBitmap()
                            Else
                                oPic = CType(objApp, VelreLor.UserInterface.Layout.IResourceReader).LoadResIcon("ID_Menu").ToBitmap()
                            End If
                        End If

                        objSWService.AddGroupItem(sItem.Name, sItem.CaptionText, oPic, sGroupKey)
                    End If
                Next
            Else

                ' When explicit switchboard items exist, they alone decide what is shown and in
                ' what order, and ShowInSwitchboard is not checked.
                For Each oSWItem In Layout.CXSWItems
                    sGroupKey = CheckCategoryNode(objApp, objSWService, oSWItem)

                    oPic = Nothing
                    sItemCaption = String.Empty
                    ' When ItemKey names an object layout, that object's caption and format-style
                    ' icons are used, and the switchboard item's own caption and image are
                    ' ignored.
                    If Layout.CXObjectLays.Contains(oSWItem.ItemKey) Then
                        sItem = Layout.CXObjectLays.Item(oSWItem.ItemKey)
                        sItemCaption = sItem.CaptionText
                        oFormatStyle = sItem.FormatStyle
                        If Not oFormatStyle Is Nothing Then
                            If sItem.LargeCategoryImage Then
                                oPic = oFormatStyle.StyleBigBMPIcon
                                If Not oPic Is Nothing Then
                                    CType(oPic, System.Drawing.Bitmap).MakeTransparent(Color.Magenta)
                                ElseIf Not oFormatStyle.StyleBigIcon Is Nothing Then
                                    oPic = oFormatStyle.StyleBigIcon.ToBitmap
                                End If
                            Else
                                oPic = oFormatStyle.StyleBMPIcon
                                If Not oPic Is Nothing Then
                                    CType(oPic, System.Drawing.Bitmap).MakeTransparent(Color.Magenta)
                                ElseIf Not oFormatStyle.StyleIcon Is Nothing Then
                                    oPic = oFormatStyle.StyleIcon.ToBitmap
                                End If
                            End If
                        End If
                    Else
                        ' Otherwise the item stands on its own and supplies its own image and
                        ' caption text.
                        oPic = oSWItem.ItemImageObject
                        sItemCaption = oSWItem.ItemCaptionText
                    End If
                    If oPic Is Nothing Then
                        ' The fallback size follows the switchboard item's LargeCategoryImage
                        ' flag, while the icon choice above follows the object layout's flag.
                        If oSWItem.LargeCategoryImage Then
                            oPic = CType(objApp, VelreLor.UserInterface.Layout.IResourceReader).LoadResIcon("ID_Menu32").ToBitmap()
                        Else
                            oPic = CType(objApp, VelreLor.UserInterface.Layout.IResourceReader).LoadResIcon("ID_Menu").ToBitmap()
                        End If
                    End If

                    ' The item is keyed by ItemKey whether or not it matched an object layout.
                    objSWService.AddGroupItem(oSWItem.ItemKey, sItemCaption, oPic, sGroupKey)
                Next
            End If

            objSWService.AfterInitialization()

        End Sub

    End Class
End Namespace
