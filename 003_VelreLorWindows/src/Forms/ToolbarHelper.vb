Imports System.Windows.Forms
Imports VelreLor.UserInterface.Layout

Namespace Forms
    ''' <summary>
    ''' Fills a toolbar service with buttons from the layout, optionally limited to chosen keys, and
    ''' notifies a toolbar host once the service has started.
    ''' </summary>
    Public Class ToolbarHelper

        ''' <summary>
        ''' A missing host is ignored; otherwise the host is told the service started and then
        ''' refreshes its dirty status and its edit status, in that order.
        ''' </summary>
        Public Shared Sub ToolbarServiceStarted(ByVal objToolbarHost As IToolbarHost)
            If Not objToolbarHost Is Nothing Then
                With objToolbarHost
                    .OnServiceStarted()
                    .UpdateDirtyStatus()
                    .UpdateEditStatus()
                End With
            End If
        End Sub

        Public Shared Sub InitializeToolbarService(ByVal objApp As IWindowsAppManager, ByVal objToolbarService As IToolbarService, ByVal ParamArray ButtonKeys() As String)
            Try
                Dim BeginGroup As Boolean, GroupID As Integer
                Dim oLayout As CXLayoutFile, oButton As CXTButton
                Dim sSize As System.Drawing.Size
                Dim ImageSize As ToolbarImageSizeConstants
                Dim oIcon As Object, ButtonKey As String
                ' The requested keys go into a Hashtable for lookup. Empty strings are skipped,
                ' and a repeated key makes Add throw, though the Finally block still calls
                ' AfterInitialization.
                Dim lngGroupID As Integer, aButtons As New Hashtable
                For Each ButtonKey In ButtonKeys
                    If ButtonKey <> String.Empty Then aButtons.Add(ButtonKey, ButtonKey)
                Next

                oLayout = objApp.GetLayout
                BeginGroup = False : GroupID = 0
                With oLayout
                    With .TButtons
                        ' The layout's LargeButtonImage flag decides which configured size
                        ' applies. tbrSmall, tbrMedium and tbrLarge map to 16, 24 and 32 pixel
                        ' squares, and any other value leaves sSize empty at 0 by 0.
                        If .LargeButtonImage Then
                            ImageSize = .LargeButtonImageSize
                        Else
                            ImageSize = .SmallButtonImageSize
                        End If
                        Select Case ImageSize
                            Case ToolbarImageSizeConstants.tbrSmall : sSize = New System.Drawing.Size(16, 16)
                            Case ToolbarImageSizeConstants.tbrMedium : sSize = New System.Drawing.Size(24, 24)
                            Case ToolbarImageSizeConstants.tbrLarge : sSize = New System.Drawing.Size(32, 32)
                        End Select
                        ' The service learns the image size before any button is added.
                        objToolbarService.BeforeInitialization(sSize, .LargeButtonImage)
                    End With
                    For Each oButton In .TButtons
                        ' With no keys given, every button is added; otherwise only the listed
                        ' ones are, so a separator must itself be listed to produce a group break.
                        If (aButtons.Count = 0) Or (aButtons.ContainsKey(oButton.Key)) Then

                            If oButton.Style <> CXButtonStyle.Submenu Then
                                oIcon = Nothing
                                ' Large images prefer StyleLargeBMPIcon and then StyleLargeIcon,
                                ' and small ones StyleBMPIcon and then StyleIcon; if neither
                                ' exists, the button gets no image.
                                If .TButtons.LargeButtonImage Then
                                    If Not oButton.StyleLargeBMPIcon Is Nothing Then
                                        oIcon = oButton.StyleLargeBMPIcon
                                    ElseIf Not oButton.StyleLargeIcon Is Nothing Then
                                        oIcon = oButton.StyleLargeIcon
                                    End If
                                Else
                                    If Not oButton.StyleBMPIcon Is Nothing Then
                                        oIcon = oButton.StyleBMPIcon
                                    ElseIf Not oButton.StyleIcon Is Nothing Then
                                        oIcon = oButton.StyleIcon
                                    End If
                                End If

                                ' The button keyed "Main" always gets group ID 1, and every other
                                ' button uses its Value.
                                If oButton.Key = "Main" Then
                                    lngGroupID = 1
                                Else
                                    lngGroupID = oButton.Value
                                End If

                                objToolbarService.AddButton(oButton.Key, oButton.CaptionText, oIcon, _
                                    oButton.ToolTipText, Nothing, BeginGroup, _
                                    oButton.MainMenu, oButton.Style, "Group" & CStr(GroupID), lngGroupID, oButton.MainMenu)
                                BeginGroup = False
                            Else
                                ' A Submenu-style entry becomes a separator with no caption, image
                                ' or group name, and the next button starts a new group. For New,
                                ' Open, separator, Save, New and Open land in Group0, and Save
                                ' lands in Group1 with a group break.
                                objToolbarService.AddButton(oButton.Key, String.Empty, Nothing, _
                                    String.Empty, Nothing, BeginGroup, _
                                    oButton.MainMenu, oButton.Style, String.Empty, 0, oButton.MainMenu)
                                BeginGroup = True : GroupID += 1
                            End If
                        End If
                    Next
                End With
            Finally
                ' AfterInitialization is called even when an exception ends the setup early.
                objToolbarService.AfterInitialization()
            End Try
        End Sub

    End Class
End Namespace
