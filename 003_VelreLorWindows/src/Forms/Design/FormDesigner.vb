' Hosts a runtime form designer that lets the user rearrange a copy of an existing form, then
' saves and reapplies the resulting layout. ShowDesign builds a designer host with its services,
' copies the source form's properties and named child controls into a design-time form, and shows
' its root view. Selection and change events drive the property grid and the dirty flag. Saving
' walks the designed control tree into an XML file whose elements mirror control names, each
' holding a Base64 binary-serialized Hashtable of property values. LoadLayout reads that file back
' onto a live form by name path and works without opening the designer.
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design

Namespace Forms.Design
Partial Public Class FormDesigner
    Inherits CXBaseForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Member Variables"
    ''' <summary>
    ''' The design-time copy that the user edits and that SaveLayout serializes.
    ''' </summary>
    Dim oForm As System.Windows.Forms.Form
    ''' <summary>
    ''' The live source form; the saved layout is reapplied to it after each save.
    ''' </summary>
    Dim oSrc As System.Windows.Forms.Form
    Dim mobjApp As IWindowsAppManager
    ''' <summary>
    ''' Created in ShowDesign, and the selection and change services are fetched from it, so
    ''' ShowDesign must run before any designer event.
    ''' </summary>
    Dim _ServiceContainer As ComponentModel.Design.ServiceContainer = Nothing
    Private _ToolbarService As IToolbarService
    Private _IsDirty As Boolean

#End Region
#Region "Designer Methods"
    ''' <summary>
    ''' Must be called before the designer is used: it sets oSrc, mobjApp, oForm and the toolbar
    ''' service that SaveLayout, IsRootControl and UpdateDirtyStatus rely on.
    ''' </summary>
    Public Sub ShowDesign(ByVal oSrcForm As System.Windows.Forms.Form, ByVal objApp As IWindowsAppManager)
        Dim objDesignerHost As ComponentModel.Design.IDesignerHost
        Dim objRoot As ComponentModel.Design.IRootDesigner
        Dim vwForm As Control

        oSrc = oSrcForm
        ' Instantiate a ServiceContainer and add the IComponentChangeService to it
        _ServiceContainer = New ComponentModel.Design.ServiceContainer()
        _ServiceContainer.AddService(GetType(ComponentModel.Design.Serialization.INameCreationService), New NameCreationService())
        _ServiceContainer.AddService(GetType(IUIService), New UIService(Me))


        ' Create a new instance of the form using the IDesignerHost.
        objDesignerHost = New DesignerHost(_ServiceContainer)


        mobjApp = objApp
        _ToolbarService = objApp.ToolbarService

        'set up for design
        pnlViewHost.Controls.Clear()
        ' The design-time form takes the source form's name, so the saved root element and the
        ' layout file name match the live form that LoadLayout later targets.
        oForm = CType(objDesignerHost.CreateComponent(GetType(System.Windows.Forms.Form), oSrcForm.Name), System.Windows.Forms.Form)
        ' A top-level form cannot be placed inside another control, so this is cleared before the
        ' designer view hosts it.
        oForm.TopLevel = False
        oForm.Text = "Form1"
        CopyControl(objDesignerHost, oSrcForm, oForm)


        ' Show the form in the designer	
        objRoot = CType(objDesignerHost.GetDesigner(CType(oForm, ComponentModel.IComponent)), ComponentModel.Design.IRootDesigner)
        vwForm = CType(objRoot.GetView(ComponentModel.Design.ViewTechnology.Default), Control)
        vwForm.Dock = DockStyle.Fill
        pnlViewHost.Controls.Add(vwForm)


        ' Selection changes refresh the property grid and the label, and any component change
        ' marks the layout dirty.
        Dim objService As ComponentModel.Design.ISelectionService = CType(_ServiceContainer.GetService(GetType(ComponentModel.Design.ISelectionService)), ComponentModel.Design.ISelectionService)
        AddHandler objService.SelectionChanged, AddressOf OnSelectionChanged

        Dim objChange As ComponentModel.Design.IComponentChangeService = CType(_ServiceContainer.GetService(GetType(ComponentModel.Design.IComponentChangeService)), ComponentModel.Design.IComponentChangeService)
        AddHandler objChange.ComponentChanged, AddressOf OnComponentChanged

        objDesignerHost.Activate()
    End Sub
#End Region
#Region "Designer Events"
    Private Sub OnComponentChanged(ByVal sender As Object, ByVal e As ComponentModel.Design.ComponentChangedEventArgs)
        IsDirty = True
    End Sub
    ''' <summary>
    ''' Shows every selected component in the property grid at once and names the primary one in the
    ''' label; a selected Button sited as button1 shows "button1 (Button)".
    ''' </summary>
    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim objService As ComponentModel.Design.ISelectionService = CType(_ServiceContainer.GetService(GetType(ComponentModel.Design.ISelectionService)), ComponentModel.Design.ISelectionService)

        ' Check to see whether or not we have selected components
        ' to display properties for...
        If objService.SelectionCount = 0 Then
            ' No selection so no properties to display...
            PropertyGrid.SelectedObject = Nothing
        Else
            ' Get the component objects for all of the components
            ' that have been selected and copy them into an array
            ' to pass to the property grid
            Dim objComponents() As Object
            ' Sized to SelectionCount so CopyTo fills it exactly; a count of 3 gives indexes 0 to
            ' 2.
            ReDim objComponents(objService.SelectionCount - 1)
            objService.GetSelectedComponents().CopyTo(objComponents, 0)
            PropertyGrid.SelectedObjects = objComponents
        End If

        ' Display the parent control name and type
        If objService.PrimarySelection Is Nothing Then
            lblSelectedComponent.Text = ""
        Else
            ' Get the selected component
            Dim objParent As ComponentModel.IComponent = CType(objService.PrimarySelection, ComponentModel.IComponent)
            lblSelectedComponent.Text = objParent.Site.Name + " (" + TypeName(objParent) + ")"
        End If
    End Sub


    ''' <summary>
    ''' Recursively copies the source control's writable, browsable properties in an active category
    ''' or the data category onto the designer-created copy. It then creates a designer component
    ''' for each named child and repeats. Enabled, Name, Controls and AllowDrop are never copied,
    ''' and a form keeps its own location.
    ''' </summary>
    Private Sub CopyControl(ByVal oHost As ComponentModel.Design.IDesignerHost, ByVal Src As System.Windows.Forms.Control, ByVal Dest As System.Windows.Forms.Control)
        Dim prop As ComponentModel.PropertyDescriptor,
        objChildControl As Control,
        objNewControl As Control
        Dim lstProp As ComponentModel.PropertyDescriptorCollection

        lstProp = ComponentModel.TypeDescriptor.GetProperties(Dest.GetType)
        Dest.Dock = Src.Dock
        ' The copy is enabled whatever the source's state, and Enabled is skipped in the loop
        ' below.
        Dest.Enabled = True

        For Each prop In lstProp
            If prop.IsBrowsable And Not prop.IsReadOnly AndAlso (IsCategoryActive(prop.Category.ToLower) Or prop.Category.ToLower = "data") Then
                Select Case prop.Name.ToLower
                    Case "enabled", "name", "controls", "allowdrop"
                        'skip these 
                    Case "location"
                        If Not TypeOf (Dest) Is Form Then Dest.Location = Src.Location
                    Case Else
                        prop.SetValue(Dest, prop.GetValue(Src))
                End Select
            End If
        Next prop

        ' Controls the application treats as roots are copied but their children are not, so their
        ' inner controls never appear in the designer or the saved layout.
        If IsRootControl(Dest) Then Exit Sub

        For Each objChildControl In Src.Controls
            Try
                ' Unnamed children are skipped, since layout entries are saved and found by
                ' control name.
                If objChildControl.Name <> "" Then
                    objNewControl = CType(oHost.CreateComponent(objChildControl.GetType, objChildControl.Name), Control)
                    Dest.Controls.Add(objNewControl)
                    CopyControl(oHost, objChildControl, objNewControl)
                End If
            Catch ex As Exception
                ' A failure on one child is reported and the loop moves on to its siblings.
                MsgBox(objChildControl.Name + ":" + ex.ToString)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Applies a saved layout to a live control tree. RootPath grows by one name per level:
    ''' starting from "/", the form frmA is looked up at "//frmA/Value", which XPath matches
    ''' anywhere in the document, and its child txtB at "//frmA/txtB/Value". A control with no Value
    ''' element is left as it is, along with all its children.
    ''' </summary>
    Private Shared Sub CopyControl(ByVal xmlDOC As System.Xml.XmlDocument, ByVal RootPath As String, ByVal Dest As System.Windows.Forms.Control, ByVal IsRoot As IsRootControl)

        Dim prop As ComponentModel.PropertyDescriptor,
        objChildControl As Control
        Dim lstProp As ComponentModel.PropertyDescriptorCollection
        Dim ms As System.IO.MemoryStream
        Dim stream As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim hs As Hashtable
        Dim xmlElement As System.Xml.XmlNode

        lstProp = ComponentModel.TypeDescriptor.GetProperties(Dest.GetType)

        RootPath = RootPath & "/" & Dest.Name
        xmlElement = xmlDOC.SelectSingleNode(RootPath & "/Value")
        If xmlElement Is Nothing Then
            Exit Sub
        Else

            ms = New System.IO.MemoryStream(System.Convert.FromBase64String(xmlElement.InnerText))
            ms.Position = 0
            stream = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            stream.Binder = New LayoutBinder
            ' LayoutBinder limits which types the stream may name. Any other type throws out of
            ' the recursion to LoadLayout's catch, so the remaining controls are not updated.
            hs = CType(stream.Deserialize(ms), Hashtable)

            ' Only non-form controls get Dock from the table and are forced enabled; a form's dock
            ' is left alone.
            If TypeOf (Dest) Is Form Then
            Else
                Dest.Dock = CType(hs.Item("Dock"), DockStyle)
                Dest.Enabled = True
            End If

            For Each prop In lstProp
                If prop.IsBrowsable And Not prop.IsReadOnly Then
                    If Not TypeOf (Dest) Is Form Then
                        ' Non-form controls take every active-category property from the table,
                        ' keyed by property name as SaveControl stored it.
                        If IsCategoryActive(prop.Category.ToLower) Then
                            Select Case prop.Name.ToLower
                                Case "enabled", "name", "controls", "allowdrop"
                                    'skip these 
                                Case "location"
                                    If Not TypeOf (Dest) Is Form Then
                                        Dim oLoc As Point
                                        oLoc = CType(hs.Item("Location"), Point)
                                        Dest.Location = oLoc
                                    End If
                                Case Else
                                    prop.SetValue(Dest, hs.Item(prop.Name))
                            End Select
                        End If
                    Else
                        ' For the form itself, only Appearance properties that were actually saved
                        ' are applied.
                        If prop.Category.ToLower = "appearance" AndAlso hs.ContainsKey(prop.Name) Then
                            prop.SetValue(Dest, hs.Item(prop.Name))
                        End If
                    End If
                End If
            Next prop

            ' Same root rule as when saving: a root control's children are not touched.
            If IsRoot(Dest) Then Exit Sub

            ' Children are matched by the live controls' names, so a control whose name has no
            ' entry finds no Value and stays unchanged.
            For Each objChildControl In Dest.Controls
                CopyControl(xmlDOC, RootPath, objChildControl, IsRoot)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Parse the _ControlCategoryFilter to see which Categories are active for 
    '''   a given form.  
    ''' </summary>
    Private Shared Function IsCategoryActive(ByVal category As String) As Boolean
        Dim _ControlCategoryFilter As String

        _ControlCategoryFilter = CStr(VelreLor.Configuration.ConfigurationSettings.AppSettings.Item("FormLayoutCategories"))
        _ControlCategoryFilter = _ControlCategoryFilter + ","
        ' The configured FormLayoutCategories list gets a trailing comma and is searched
        ' case-insensitively for the category text. With "Layout,Appearance" the search string is
        ' "Layout,Appearance," so "layout" is found and "behavior" is not. The setting is read on
        ' every call.
        Return InStr(_ControlCategoryFilter, category, CompareMethod.Text) > 0
    End Function
    Private Function IsRootControl(ByVal ctl As Control) As Boolean
        ' The application decides which controls count as roots, and SaveLayout passes the same
        ' delegate to LoadLayout.
        Return mobjApp.IsRootDelegate.Invoke(ctl)
    End Function
    ''' <summary>
    ''' Writes one XML element named after the control, holding a Value child with the Base64 bytes
    ''' of a binary-serialized Hashtable of its active-category property values, then recurses into
    ''' the children under that element. A form gets no Location entry. With no parent node, the
    ''' element becomes the document element.
    ''' </summary>
    Private Sub SaveControl(ByVal xmlDoc As System.Xml.XmlDocument, ByVal xmlNode As System.Xml.XmlNode, ByVal ctl As Control)
        Dim oHash As New Hashtable
        Dim prop As ComponentModel.PropertyDescriptor,
        objChildControl As Control
        Dim lstProp As ComponentModel.PropertyDescriptorCollection
        Dim ms As System.IO.MemoryStream
        Dim stream As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim oElement As System.Xml.XmlNode, oValueNode As System.Xml.XmlNode

        lstProp = ComponentModel.TypeDescriptor.GetProperties(ctl.GetType)
        For Each prop In lstProp
            If prop.IsBrowsable And Not prop.IsReadOnly Then
                If IsCategoryActive(prop.Category) Then
                    Select Case prop.Name.ToLower
                        Case "enabled", "name", "controls", "allowdrop"
                            'skip these 
                        Case "location"
                            If Not TypeOf (ctl) Is Form Then oHash.Add("Location", ctl.Location)
                        Case Else
                            oHash.Add(prop.Name, prop.GetValue(ctl))
                    End Select

                End If
            End If
        Next

        ms = New System.IO.MemoryStream
        stream = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        ' For the file to load back, every stored value must be of a type LayoutBinder accepts.
        stream.Serialize(ms, oHash)

        oElement = xmlDoc.CreateElement(ctl.Name)
        If Not xmlNode Is Nothing Then
            xmlNode.AppendChild(oElement)
        Else
            xmlDoc.AppendChild(oElement)
        End If

        oValueNode = xmlDoc.CreateElement("Value")
        oElement.AppendChild(oValueNode)
        oValueNode.InnerText = System.Convert.ToBase64String(ms.ToArray)

        ' Root controls are saved themselves, but their children are not written.
        If IsRootControl(ctl) Then Exit Sub

        For Each objChildControl In ctl.Controls
            SaveControl(xmlDoc, oElement, objChildControl)
        Next
    End Sub
    ''' <summary>
    ''' Saves the designed form under its name, then reapplies the new file to the live source form,
    ''' and an exception while reapplying is discarded. Requires ShowDesign to have set oForm, oSrc
    ''' and mobjApp.
    ''' </summary>
    Private Sub SaveLayout()
        Dim XMLDoc As Xml.XmlDocument

        XMLDoc = New Xml.XmlDocument
        SaveControl(XMLDoc, Nothing, oForm)
        XMLDoc.Save(GetLayoutName(oForm))
        Try
            LoadLayout(oSrc, mobjApp.IsRootDelegate)
        Catch : End Try
    End Sub
    ''' <summary>
    ''' Builds the file path from the FormLayoutFolder setting, creating the folder if needed and
    ''' ensuring a trailing backslash. The folder Layouts and the form frmOrders give
    ''' Layouts\frmOrders.layx.
    ''' </summary>
    Private Shared Function GetLayoutName(ByVal oSrcForm As System.Windows.Forms.Form) As String
        Dim strFolder As String

        strFolder = CStr(VelreLor.Configuration.ConfigurationSettings.AppSettings.Item("FormLayoutFolder"))


        If Not System.IO.Directory.Exists(strFolder) Then
            System.IO.Directory.CreateDirectory(strFolder)
        End If
        If strFolder.Substring(strFolder.Length - 1) <> "\" Then strFolder = strFolder & "\"
        GetLayoutName = strFolder & oSrcForm.Name & ".layx"
    End Function
    ''' <summary>
    ''' Entry point for live forms. Any exception, such as a missing file or a type refused by
    ''' LayoutBinder, is swallowed, leaving the form with whatever was applied before it.
    ''' </summary>
    Public Shared Sub LoadLayout(ByVal oSrcForm As System.Windows.Forms.Form, ByVal oIsRoot As IsRootControl)
        Dim XMLDoc As Xml.XmlDocument

        XMLDoc = New Xml.XmlDocument

        Try
            XMLDoc.Load(GetLayoutName(oSrcForm))
            CopyControl(XMLDoc, "/", oSrcForm, oIsRoot)
        Catch : End Try
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Returns a boolean value indicating whether the object is dirty. 
    ''' </summary>
    ''' <returns>True if the object is dirty; otherwise False.</returns>
    Public Property IsDirty As Boolean
        Get
            Return _IsDirty
        End Get
        Set(value As Boolean)
            ' Setting the flag also refreshes the Save button, which is enabled only while the
            ' layout is dirty.
            _IsDirty = value
            UpdateDirtyStatus()
        End Set
    End Property
#End Region
#Region "ToolbarIntegration"
    Public Overrides ReadOnly Property GetToolbarService() As IToolbarService
        Get
            Return _ToolbarService
        End Get
    End Property
    Protected Overrides Function BeforeInvokeToolAction(ToolKey As String, Optional Pushed As Boolean = False, Optional CustomArgs As Object = Nothing) As Boolean
        Return True 'do the normal processing
    End Function
    Protected Friend Overrides Function InvokeToolAction(ToolKey As String, Optional Pushed As Boolean = False, Optional CustomArgs As Object = Nothing) As Boolean
        ' Save writes the layout and clears the dirty flag, which disables the Save button; Close
        ' closes the designer; other keys do nothing.
        Select Case ToolKey
            Case "Save"
                Me.SaveLayout()
                Me.IsDirty = False
            Case "Close"
                Me.Close()
        End Select
    End Function
    Protected Overrides Function IsButtonDisabled(ToolKey As String) As Boolean
        'leave the rules in view alone
        Return False
    End Function
    Protected Overrides Function IsButtonHidden(ToolKey As String) As Boolean
        ' Only the main and database bars with Save and Close stay visible, and every other tool
        ' is hidden.
        Select Case ToolKey
            Case "MainBar", "Close", "Save",
                 "DBBar"
                Return False
        End Select
        Return True
    End Function
    Protected Overrides Sub UpdateDirtyStatus()
        ' With no toolbar service yet, the dirty state is simply not shown.
        If _ToolbarService Is Nothing Then
            Return
        End If
        _ToolbarService.ButtonEnabled("Save") = Me.IsDirty
    End Sub
#End Region
    ''' <summary>
    ''' Lets a layout file name only the types SaveControl writes into it: the Hashtable of
    ''' property values, strings, and value types such as Point, Size and the layout enums.
    ''' </summary>
    Private Class LayoutBinder
        Inherits System.Runtime.Serialization.SerializationBinder
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Resolves the type from the names written in the stream, and a name that cannot be
            ' resolved yields Nothing and is rejected below.
            Dim objType As Type = Type.GetType(typeName & ", " & assemblyName)
            ' Anything other than a value type, String or Hashtable stops deserialization with a
            ' SerializationException naming the type.
            If objType Is Nothing OrElse Not (objType.IsValueType OrElse objType Is GetType(String) OrElse objType Is GetType(Hashtable)) Then
                Throw New System.Runtime.Serialization.SerializationException(typeName)
            End If
            Return objType
        End Function
    End Class
End Class
End Namespace
