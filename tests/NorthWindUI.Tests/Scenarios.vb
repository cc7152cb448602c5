Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports NorthWindUI
Imports VelreLor.Windows.Forms
Imports Xunit

''' <summary>
''' The jobs of the desktop program, each run through the real main window and forms (frmMain
''' loads the layout from UI/NorthWind_lay.xml beside this program, as NorthWindUI.exe does).
''' </summary>
Public Class Scenarios

#Region "Helpers"

    Private Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        Dim t As Type = obj.GetType()
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        While Not t Is Nothing
            Dim p As PropertyInfo = t.GetProperty(name, flags Or BindingFlags.DeclaredOnly)
            If Not p Is Nothing Then Return p.GetValue(obj, Nothing)
            Dim f As FieldInfo = t.GetField(name, flags Or BindingFlags.DeclaredOnly)
            If Not f Is Nothing Then Return f.GetValue(obj)
            t = t.BaseType
        End While
        Throw New MissingMemberException(obj.GetType().Name, name)
    End Function

    Private Shared Function CallPrivate(ByVal obj As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = obj.GetType()
        While Not t Is Nothing
            Dim m As MethodInfo = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If Not m Is Nothing Then Return m.Invoke(obj, args)
            t = t.BaseType
        End While
        Throw New MissingMethodException(obj.GetType().Name, name)
    End Function

    Private Shared Sub Pump(Optional ByVal ms As Integer = 300)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>The main window, shown and signed in (Authentication None), with no error reported.</summary>
    Private Shared Function StartMain() As frmMain
        Dim frm As New frmMain
        frm.Show()
        Pump()
        Assert.Empty(ReportedErrors)
        Return frm
    End Function

    ''' <summary>Answers the next message box with the button that returns the given result.</summary>
    Friend Shared Sub AnswerNextMessageBox(ByVal answer As DialogResult)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                    If f.GetType().Name.Contains("MessageBox") Then
                                        tm.Stop()
                                        f.DialogResult = answer
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) New Control() {c}.Concat(AllControls(c)))
    End Function

    Private Shared Function CommandEntries(ByVal frm As frmMain) As List(Of String)
        Dim manager As DevExpress.XtraBars.BarManager = CType(Member(frm, "menuManager"), DevExpress.XtraBars.BarManager)
        Dim names As New List(Of String)
        For i As Integer = 0 To manager.Items.Count - 1
            If manager.Items(i).Name.StartsWith("mnu__") Then names.Add(manager.Items(i).Name)
        Next
        Return names
    End Function

    ''' <summary>Writes the text into an editor and pushes it into the bound record.</summary>
    Private Shared Sub Type(ByVal ctl As Control, ByVal text As String)
        ctl.Text = text
        For Each b As Binding In ctl.DataBindings
            b.WriteValue()
        Next
    End Sub

    ''' <summary>Fills the given line of the next search dialog with a value and presses OK.</summary>
    Private Shared Sub AnswerNextSearch(ByVal line As Integer, ByVal value As String)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                Dim dlg As Form = Application.OpenForms.OfType(Of VelreLor.Windows.Forms.Search.CXSearchForm)().FirstOrDefault()
                                If dlg Is Nothing Then Return
                                tm.Stop()
                                Dim field As Control = AllControls(dlg).OfType(Of VelreLor.Windows.Forms.Search.CXSearchField)().ElementAt(line)
                                AllControls(field).OfType(Of TextBox)().First().Text = value
                                CType(Member(dlg, "cmdOK"), Button).PerformClick()
                            End Sub
        tm.Start()
    End Sub

    Private Shared Function Prop(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().GetProperty(name).GetValue(obj, Nothing)
    End Function

#End Region

    ''' <summary>
    ''' The layout's objects become switchboard groups (by category) and items, each copied into the
    ''' Command menu; the signed-in state shows in the File menu.
    ''' </summary>
    Public Shared Sub SwitchboardAndCommandMenuFromLayout()
        Dim frm As frmMain = StartMain()
        Dim sw As Switchboard = CType(Member(frm, "tvSW"), Switchboard)
        Dim groups = sw.Groups.Cast(Of DevExpress.XtraNavBar.NavBarGroup)().ToList()
        Assert.Equal(New String() {"Products", "Sales"}, groups.Select(Function(g) g.Caption).ToArray())
        Assert.Equal(New String() {"Category", "Product", "Supplier"}, groups(0).ItemLinks.Cast(Of DevExpress.XtraNavBar.NavBarItemLink)().Select(Function(l) l.Item.Caption).ToArray())
        Assert.Equal(4, groups(1).ItemLinks.Count)
        Dim entries As List(Of String) = CommandEntries(frm)
        Assert.Contains("mnu__Category", entries)
        Assert.Contains("mnu__Shipper", entries)
        Assert.Equal(9, entries.Count)   ' 2 groups + 7 objects
        Assert.True(frm.MenuService.ButtonVisibility("mnuFileLogOff"))
        Assert.False(frm.MenuService.ButtonVisibility("mnuFileLogin"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Log off closes the windows and empties the switchboard and the Command menu; signing in again
    ''' fills them once more without duplicates.
    ''' </summary>
    Public Shared Sub LogOffClearsAndLogOnRefills()
        Dim frm As frmMain = StartMain()
        CType(frm, ISwitchboardHost).LoadObject("Category")
        Pump()
        Assert.Equal(1, frm.MdiChildren.Length)
        CallPrivate(frm, "MenuClicked", "mnuFileLogOff", "")
        Pump()
        Assert.Empty(frm.MdiChildren)
        Assert.Equal(0, CType(Member(frm, "tvSW"), Switchboard).Groups.Count)
        Assert.Empty(CommandEntries(frm))
        Assert.True(frm.MenuService.ButtonVisibility("mnuFileLogin"))
        CallPrivate(frm, "MenuClicked", "mnuFileLogin", "")
        Pump()
        Assert.Equal(2, CType(Member(frm, "tvSW"), Switchboard).Groups.Count)
        Assert.Equal(9, CommandEntries(frm).Count)
        Assert.Empty(ReportedErrors)
        frm.Close()
    End Sub

    ''' <summary>The sign-in dialog refuses a wrong password and accepts the administrator.</summary>
    Public Shared Sub SignInRefusedAndAccepted()
        Using dlg As New frmLogin
            dlg.Show()
            CType(Member(dlg, "txtUserName"), TextBox).Text = "admin"
            CType(Member(dlg, "txtPassword"), TextBox).Text = "wrong"
            CType(Member(dlg, "cmdOK"), Button).PerformClick()
            Assert.NotEqual(DialogResult.OK, dlg.DialogResult)
            Assert.False(Thread.CurrentPrincipal.Identity.IsAuthenticated)
            CType(Member(dlg, "txtPassword"), TextBox).Text = "admin"
            CType(Member(dlg, "cmdOK"), Button).PerformClick()
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
            Assert.Equal("admin", Thread.CurrentPrincipal.Identity.Name)
        End Using
    End Sub

    ''' <summary>A changed password signs in; the old one no longer does.</summary>
    Public Shared Sub ChangedPasswordSignsIn()
        Dim login As New frmLogin
        Assert.True(login.SignIn("admin", "admin"))
        Using dlg As New frmChangePwd
            dlg.Show()
            CType(Member(dlg, "txtOld"), TextBox).Text = "admin"
            CType(Member(dlg, "txtNew"), TextBox).Text = "s3cret"
            CType(Member(dlg, "txtConfirm"), TextBox).Text = "s3cret"
            CType(Member(dlg, "cmdOK"), Button).PerformClick()
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
        End Using
        Assert.False(login.SignIn("admin", "admin"))
        Assert.True(login.SignIn("admin", "s3cret"))
    End Sub

    ''' <summary>
    ''' Each switchboard entry opens in its layout start-up mode: a data form over all records, the
    ''' list form, or the property grid.
    ''' </summary>
    Public Shared Sub EachEntityOpens()
        Dim frm As frmMain = StartMain()
        Dim expected As New Dictionary(Of String, Type) From {
            {"Category", GetType(frmCategory)}, {"Product", GetType(frmProduct)}, {"Order", GetType(frmOrder)},
            {"Employees", GetType(frmEmployees)}, {"Customer", GetType(frmObjectList)}, {"Shipper", GetType(frmObjectPropGrid)}}
        For Each kv In expected
            CType(frm, ISwitchboardHost).LoadObject(kv.Key)
            Pump()
            Assert.Empty(ReportedErrors)
            Assert.IsType(kv.Value, frm.ActiveMdiChild)
            Assert.Equal(kv.Key, CType(frm.ActiveMdiChild, CXWinFormBase).ObjectType.Name)
            Assert.NotNull(CType(frm.ActiveMdiChild, CXWinFormBase).Current)
        Next
        ' A window brought forward again takes the toolbar.
        CType(frm, ISwitchboardHost).LoadObject("Order")
        Pump()
        Assert.Same(frm.ActiveMdiChild, Member(CType(frm.ActiveMdiChild, CXWinFormBase).GetToolbarService, "mobjForm"))
        ' The forms the list opens: Customer and Supplier data forms.
        For Each name As String In New String() {"Customer", "Supplier", "OrderDetail", "OrderDetailColor"}
            Dim f As CXWinFormBase = frm.LoadForm(frm.TypeFromString(name))
            Pump()
            Assert.Empty(ReportedErrors)
            Assert.Equal("frm" & name, f.GetType().Name)
        Next
        frm.Close()
    End Sub

    ''' <summary>New, fill in, Save writes the row.</summary>
    Public Shared Sub SaveFromFormWritesRow()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Category")), CXDataForm)
        Pump()
        CType(f, IToolbarHost).InvokeToolAction("New")
        Pump()
        Assert.True(f.Editable)
        Type(CType(Member(f, "txtCategoryName"), Control), "Soups")
        Type(CType(Member(f, "txtDescription"), Control), "Soups and broths")
        Assert.True(f.IsDirty)
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Categories WHERE CategoryName = @p0 AND Description = @p1", "Soups", "Soups and broths")))
        Assert.False(f.IsDirty)
        frm.Close()
    End Sub

    ''' <summary>Delete, confirmed, removes the row.</summary>
    Public Shared Sub DeleteRemovesRow()
        Scalar("INSERT INTO Suppliers (CompanyName, Phone) VALUES (@p0, @p1)", "Gone Tomorrow", "555")
        Dim frm As frmMain = StartMain()
        Dim f As CXWinFormBase = frm.LoadForm(frm.TypeFromString("Supplier"))
        Dim before As Long = CLng(Scalar("SELECT COUNT(*) FROM Suppliers"))
        Pump()
        f.Navigate(CXRecordNavigation.rnLast)
        Dim id As Object = f.Current.GetType().GetProperty("SupplierID").GetValue(f.Current, Nothing)
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        AnswerNextMessageBox(DialogResult.OK)
        CType(f, IToolbarHost).InvokeToolAction("Delete")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Suppliers WHERE SupplierID = @p0", id)))
        Assert.Equal(before - 1, CLng(Scalar("SELECT COUNT(*) FROM Suppliers")))
        frm.Close()
    End Sub

    ''' <summary>A name longer than the field allows blocks the save with an error; nothing is written.</summary>
    Public Shared Sub InvalidFieldBlocksSave()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Category")), CXDataForm)
        Pump()
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        Type(CType(Member(f, "txtCategoryName"), Control), "A name far too long for it")
        Assert.False(f.AcceptChanges())
        Assert.Contains("CategoryName", ReportedErrors.Single())
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Categories WHERE CategoryName = @p0", "A name far too long for it")))
        Assert.True(f.IsDirty)
        ' Closing the changed record asks whether to save it; Yes fails the same way and keeps the
        ' form open with the change.
        ReportedErrors.Clear()
        AnswerNextMessageBox(DialogResult.Yes)
        frm.Close()
        Pump()
        Assert.Contains("CategoryName", ReportedErrors.Single())
        Assert.False(f.IsDisposed)
        Assert.Equal("A name far too long for it", CType(Member(f, "txtCategoryName"), Control).Text)
        ' No leaves the database as it was.
        AnswerNextMessageBox(DialogResult.No)
        frm.Close()
        Pump()
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Categories WHERE CategoryName = @p0", "A name far too long for it")))
    End Sub

    ''' <summary>Cancel undoes a change to the record.</summary>
    Public Shared Sub CancelUndoesChange()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Category")), CXDataForm)
        Pump()
        Dim name As String = CStr(f.Current.GetType().GetProperty("CategoryName").GetValue(f.Current, Nothing))
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        Type(CType(Member(f, "txtCategoryName"), Control), "Changed")
        Assert.True(f.IsDirty)
        CType(f, IToolbarHost).InvokeToolAction("Cancel")
        Pump()
        Assert.False(f.IsDirty)
        Assert.Equal(name, f.Current.GetType().GetProperty("CategoryName").GetValue(f.Current, Nothing))
        Assert.Equal(name, CType(Member(f, "txtCategoryName"), Control).Text)
        frm.Close()
    End Sub

    ''' <summary>
    ''' The Order form shows its amounts in the layout's format (N2) on each record it moves to, and
    ''' an amount typed in that format is saved as its value.
    ''' </summary>
    Public Shared Sub AmountsShownInFieldFormat()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Order")), CXDataForm)
        Pump()
        CType(f, IToolbarHost).InvokeToolAction("Next")
        Pump()
        For Each name As String In New String() {"Freight", "GrossTotal", "DiscountTotal", "Total"}
            Assert.Equal(CDec(Prop(f.Current, name)).ToString("N2"), CType(Member(f, "txt" & name), Control).Text)
        Next
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        Type(CType(Member(f, "txtFreight"), Control), (1234.5D).ToString("N2"))
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(1234.5, CDbl(Scalar("SELECT Freight FROM Orders WHERE OrderID = @p0", Prop(f.Current, "OrderID"))))
        frm.Close()
    End Sub

    ''' <summary>From the list form, Form opens the current record in its data form.</summary>
    Public Shared Sub ListOpensRecordForm()
        Dim frm As frmMain = StartMain()
        Dim list As New frmObjectList
        Assert.True(list.Initialize(frm, frm.TypeFromString("Supplier")))
        list.MdiParent = frm
        list.Show()
        Pump()
        list.Position = 1
        CType(list, IToolbarHost).InvokeToolAction("Form")
        Pump()
        Assert.Empty(ReportedErrors)
        Dim opened As CXWinFormBase = frm.MdiChildren.OfType(Of frmSupplier)().Single()
        Assert.Equal(1, opened.Position)
        Assert.Same(list.Current, opened.Current)
        frm.Close()
    End Sub

    ''' <summary>The prompt form of a field picks a record and hands its values back.</summary>
    Public Shared Sub PromptFormPicksCustomer()
        Dim frm As frmMain = StartMain()
        Dim values() As Object = New Object() {"BLUEH", Nothing, Nothing}
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler tm.Tick, Sub()
                                Dim picker As frmObjectModal = Application.OpenForms.OfType(Of frmObjectModal)().FirstOrDefault()
                                If picker Is Nothing Then Return
                                tm.Stop()
                                Assert.Equal("BLUEH", picker.Current.GetType().GetProperty("CustomerID").GetValue(picker.Current, Nothing))
                                picker.Position = 0
                                CType(Member(picker, "cmdOK"), Button).PerformClick()
                            End Sub
        tm.Start()
        Assert.True(frm.CallPromptForm("Customer", "CustomerID", "CompanyName", "CustomerID", New Point(10, 10), New Point(200, 30), values, Nothing))
        Assert.Equal(Scalar("SELECT CustomerID FROM Customers ORDER BY CustomerID LIMIT 1"), values(0))
        Assert.Equal(Scalar("SELECT CompanyName FROM Customers ORDER BY CustomerID LIMIT 1"), values(1))
        frm.Close()
    End Sub

    ''' <summary>
    ''' In an Order, Add row opens the order line form over the order's lines; the line filled in
    ''' there is saved with the order.
    ''' </summary>
    Public Shared Sub ChildRowSavedWithOrder()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Order")), CXDataForm)
        Pump()
        Dim orderID As Object = f.Current.GetType().GetProperty("OrderID").GetValue(f.Current, Nothing)
        Dim before As Long = CLng(Scalar("SELECT COUNT(*) FROM [Order Details] WHERE OrderID = @p0", orderID))
        Dim productID As Object = Scalar("SELECT MIN(ProductID) FROM Products WHERE ProductID NOT IN (SELECT ProductID FROM [Order Details] WHERE OrderID = @p0)", orderID)
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        CType(f, IToolbarHost).InvokeToolAction("AddRow")
        Pump()
        Dim child As CXDataForm = frm.MdiChildren.OfType(Of frmOrderDetail)().Single()
        Assert.Equal(CXDataForm.CXDataFormType.cdfChildForm, child.DataFormType)
        Assert.Equal(orderID, child.Current.GetType().GetProperty("OrderID").GetValue(child.Current, Nothing))
        Dim lke As DevExpress.XtraEditors.LookUpEdit = CType(Member(child, "lkeProductID"), DevExpress.XtraEditors.LookUpEdit)
        lke.EditValue = CInt(productID)
        For Each b As Binding In lke.DataBindings
            b.WriteValue()
        Next
        Type(CType(Member(child, "txtQuantity"), Control), "3")
        Type(CType(Member(child, "txtUnitPrice"), Control), "2.5")
        CType(child, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.False(child.IsDirty)
        child.Close()
        Pump()
        Assert.True(f.IsDirty)
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(before + 1, CLng(Scalar("SELECT COUNT(*) FROM [Order Details] WHERE OrderID = @p0", orderID)))
        Assert.Equal(3L, CLng(Scalar("SELECT Quantity FROM [Order Details] WHERE OrderID = @p0 AND ProductID = @p1", orderID, productID)))
        ' The saved line is stored: the order is clean, and saving again adds nothing.
        Assert.False(f.IsDirty)
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Equal(before + 1, CLng(Scalar("SELECT COUNT(*) FROM [Order Details] WHERE OrderID = @p0", orderID)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Find with a search that matches some records shows just those; one that matches none leaves
    ''' only a blank new record. Quick launch on a field filters the same way.
    ''' </summary>
    Public Shared Sub FindAndQuickLaunchFilterRecords()
        Dim frm As frmMain = StartMain()
        Dim f As CXWinFormBase = frm.LoadForm(frm.TypeFromString("Customer"))
        Pump()
        AnswerNextSearch(1, "B%")   ' Company name Like B%
        Assert.True(f.Find())
        Assert.Equal(Scalar("SELECT COUNT(*) FROM Customers WHERE CompanyName LIKE 'B%'"), CLng(f.DataSource.Count))
        For Each c As Object In f.DataSource
            Assert.StartsWith("B", CStr(Prop(c, "CompanyName")))
        Next
        AnswerNextSearch(1, "Nobody%")
        Assert.True(f.Find())
        Assert.Equal(1, f.DataSource.Count)
        Assert.True(f.Current.IsNew)
        Assert.Empty(ReportedErrors)

        Dim cat As CXWinFormBase = frm.LoadForm(frm.TypeFromString("Category"))
        Pump()
        Dim ql As Control = AllControls(cat).OfType(Of VelreLor.Windows.Forms.Search.CXQuickLaunch)().Single()
        Assert.Equal("Category ID", ql.Text)
        Dim box As TextBox = AllControls(ql).OfType(Of TextBox)().Single()
        box.Text = ">2"
        CallPrivate(ql, "Common_KeyUp", box, New KeyEventArgs(Keys.Enter))
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(Scalar("SELECT COUNT(*) FROM Categories WHERE CategoryID > 2"), CLng(cat.DataSource.Count))
        For Each c As Object In cat.DataSource
            Assert.True(CInt(Prop(c, "CategoryID")) > 2)
        Next
        frm.Close()
    End Sub

    ''' <summary>First, Previous, Next and Last move through the records and the fields follow.</summary>
    Public Shared Sub BrowseMovesThroughRecords()
        Dim frm As frmMain = StartMain()
        Dim f As CXWinFormBase = frm.LoadForm(frm.TypeFromString("Category"))
        Pump()
        Dim n As Integer = f.DataSource.Count
        Dim name As Control = CType(Member(f, "txtCategoryName"), Control)
        For Each kv In New Object()() {New Object() {"Last", n - 1}, New Object() {"Previous", n - 2}, New Object() {"First", 0}, New Object() {"Next", 1}}
            CType(f, IToolbarHost).InvokeToolAction(CStr(kv(0)))
            Pump(100)
            Assert.Equal(CInt(kv(1)), f.Position)
            Assert.Equal(Prop(f.Current, "CategoryName"), name.Text)
        Next
        Assert.Empty(ReportedErrors)
        frm.Close()
    End Sub

    ''' <summary>Refresh shows a record added in the form and one added by someone else.</summary>
    Public Shared Sub RefreshShowsAddedRecords()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Category")), CXDataForm)
        Pump()
        CType(f, IToolbarHost).InvokeToolAction("New")
        Pump()
        Type(CType(Member(f, "txtCategoryName"), Control), "Pasta")
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Scalar("INSERT INTO Categories (CategoryName, Description) VALUES (@p0, @p1)", "Grains", "Rice and oats")
        CType(f, IToolbarHost).InvokeToolAction("Refresh")
        Pump()
        Assert.Empty(ReportedErrors)
        Dim names As List(Of String) = f.DataSource.Cast(Of Object)().Select(Function(c) CStr(Prop(c, "CategoryName"))).ToList()
        Assert.Contains("Pasta", names)
        Assert.Contains("Grains", names)
        Assert.Equal(Scalar("SELECT COUNT(*) FROM Categories"), CLng(names.Count))
        frm.Close()
    End Sub

    ''' <summary>
    ''' In an Order, a line changed in its own form keeps the change (and its product) when that
    ''' form closes, a deleted line goes, and Save writes both.
    ''' </summary>
    Public Shared Sub OrderLinesEditedAndDeleted()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Order")), CXDataForm)
        Pump()
        Dim orderID As Object = Prop(f.Current, "OrderID")
        Dim lines As IList = CType(Prop(f.Current, "OrderDetails"), IList)
        Dim kept As Object = Prop(lines(0), "ProductID")
        Dim gone As Object = Prop(lines(1), "ProductID")
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        CType(f, IToolbarHost).InvokeToolAction("EditRow")
        Pump()
        Dim child As CXDataForm = frm.MdiChildren.OfType(Of frmOrderDetail)().Single()
        Type(CType(Member(child, "txtQuantity"), Control), "9")
        CType(child, IToolbarHost).InvokeToolAction("Save")
        Pump()
        child.Close()
        Pump()
        Assert.Equal(9S, Prop(lines(0), "Quantity"))
        Assert.Equal(kept, Prop(lines(0), "ProductID"))
        Assert.True(f.IsDirty)
        CType(Member(f, "gd__OrderDetail"), DataGrid).CurrentRowIndex = 1
        CType(f, IToolbarHost).InvokeToolAction("DeleteRow")
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.False(f.IsDirty)
        Assert.Equal(9L, CLng(Scalar("SELECT Quantity FROM [Order Details] WHERE OrderID = @p0 AND ProductID = @p1", orderID, kept)))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM [Order Details] WHERE OrderID = @p0 AND ProductID = @p1", orderID, gone)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' In an order line, a colour is added and one changed in their own form and one deleted, and in
    ''' another line a serial number is deleted; Save writes them all.
    ''' </summary>
    Public Shared Sub ColoursAndSerialNumbersOfOrderLine()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("OrderDetail")), CXDataForm)
        Pump()
        Dim line As Object = f.Current
        Dim colours As IList = CType(Prop(line, "OrderDetailColors"), IList)
        Dim n As Integer = colours.Count
        Dim lineKey() As Object = {Prop(line, "OrderID"), Prop(line, "ProductID")}
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        CType(Member(f, "tabGrid"), TabControl).SelectedIndex = 1
        Pump(100)
        ' Add a colour in its own form.
        CType(f, IToolbarHost).InvokeToolAction("AddRow")
        Pump()
        Dim colour As CXDataForm = frm.MdiChildren.OfType(Of frmOrderDetailColor)().Single()
        Dim pick As DevExpress.XtraEditors.LookUpEdit = CType(Member(colour, "lkeColor"), DevExpress.XtraEditors.LookUpEdit)
        pick.EditValue = "Blue"
        For Each b As Binding In pick.DataBindings
            b.WriteValue()
        Next
        Type(CType(Member(colour, "txtQty"), Control), "3")
        CType(colour, IToolbarHost).InvokeToolAction("Save")
        Pump()
        colour.Close()
        Pump()
        ' Change the first colour in its own form, and delete the second.
        Dim changed As Object = colours(0)
        Dim gone As Object = Prop(colours(1), "LineID")
        CType(Member(f, "gd__OrderDetailColor"), DataGrid).CurrentRowIndex = 0
        CType(f, IToolbarHost).InvokeToolAction("EditRow")
        Pump()
        colour = frm.MdiChildren.OfType(Of frmOrderDetailColor)().Single()
        Type(CType(Member(colour, "txtQty"), Control), "6")
        CType(colour, IToolbarHost).InvokeToolAction("Save")
        Pump()
        colour.Close()
        Pump()
        Assert.Equal(6, CInt(Prop(changed, "Qty")))
        CType(Member(f, "gd__OrderDetailColor"), DataGrid).CurrentRowIndex = 1
        CType(f, IToolbarHost).InvokeToolAction("DeleteRow")
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.False(f.IsDirty)
        Assert.Equal(CLng(n), CLng(Scalar("SELECT COUNT(*) FROM [Order Detail Color] WHERE OrderID = @p0 AND ProductID = @p1", lineKey)))
        Assert.Equal(3L, CLng(Scalar("SELECT Qty FROM [Order Detail Color] WHERE Color = 'Blue' AND OrderID = @p0 AND ProductID = @p1", lineKey)))
        Assert.Equal(6L, CLng(Scalar("SELECT Qty FROM [Order Detail Color] WHERE LineID = @p0", Prop(changed, "LineID"))))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM [Order Detail Color] WHERE LineID = @p0", gone)))
        ' In the next line with serial numbers, delete the second one.
        Do
            f.Navigate(CXRecordNavigation.rnNext)
        Loop Until CType(Prop(f.Current, "OrderDetailSNs"), IList).Count > 1
        Assert.Empty(ReportedErrors)
        Dim sns As IList = CType(Prop(f.Current, "OrderDetailSNs"), IList)
        Dim goneSN As Object = Prop(sns(1), "SerialNumber")
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        CType(Member(f, "tabGrid"), TabControl).SelectedIndex = 0
        Pump(100)
        CType(Member(f, "gd__OrderDetailSN"), DataGrid).CurrentRowIndex = 1
        CType(f, IToolbarHost).InvokeToolAction("DeleteRow")
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM [Order Detail SerialNumbers] WHERE SerialNumber = @p0", goneSN)))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM [Order Detail SerialNumbers] WHERE SerialNumber = @p0", Prop(sns(0), "SerialNumber"))))
        ' In a line without serial numbers or colours, add the first of each (a serial number's
        ' dialog is cancelled; a colour is saved), in the form opened anew.
        f.Close()
        f = CType(frm.LoadForm(frm.TypeFromString("OrderDetail")), CXDataForm)
        Pump()
        Do
            f.Navigate(CXRecordNavigation.rnNext)
        Loop Until CType(Prop(f.Current, "OrderDetailSNs"), IList).Count = 0 AndAlso CType(Prop(f.Current, "OrderDetailColors"), IList).Count = 0
        lineKey = {Prop(f.Current, "OrderID"), Prop(f.Current, "ProductID")}
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        CType(Member(f, "tabGrid"), TabControl).SelectedIndex = 0
        Pump(100)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub() Application.OpenForms.OfType(Of frmOrderDetailSN)().ToList().ForEach(Sub(d) d.DialogResult = DialogResult.Cancel)
        tm.Start()
        CType(f, IToolbarHost).InvokeToolAction("AddRow")
        tm.Stop()
        Assert.Empty(ReportedErrors)
        CType(Member(f, "tabGrid"), TabControl).SelectedIndex = 1
        Pump(100)
        CType(f, IToolbarHost).InvokeToolAction("AddRow")
        Pump()
        Assert.Empty(ReportedErrors)
        colour = frm.MdiChildren.OfType(Of frmOrderDetailColor)().Single()
        Type(CType(Member(colour, "txtQty"), Control), "2")
        CType(colour, IToolbarHost).InvokeToolAction("Save")
        Pump()
        colour.Close()
        Pump()
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(2L, CLng(Scalar("SELECT Qty FROM [Order Detail Color] WHERE OrderID = @p0 AND ProductID = @p1", lineKey)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' File > Close closes the active window (a Product form too), Close all the rest, and Exit
    ''' ends the program while a window is open.
    ''' </summary>
    Public Shared Sub FileCloseCloseAllAndExit()
        Dim frm As frmMain = StartMain()
        For Each name As String In New String() {"Category", "Product", "Order"}
            CType(frm, ISwitchboardHost).LoadObject(name)
            Pump()
        Next
        Assert.Equal(3, frm.MdiChildren.Length)
        CallPrivate(frm, "MenuClicked", "mnuFileClose", "")
        Pump()
        Assert.Equal(2, frm.MdiChildren.Length)
        Assert.Empty(frm.MdiChildren.OfType(Of frmOrder)())
        frm.MdiChildren.OfType(Of frmProduct)().Single().Activate()
        CallPrivate(frm, "MenuClicked", "mnuFileClose", "")
        Pump()
        Assert.Empty(frm.MdiChildren.OfType(Of frmProduct)())
        CType(frm, ISwitchboardHost).LoadObject("Product")
        Pump()
        CallPrivate(frm, "MenuClicked", "mnuFileCloseAll", "")
        Pump()
        Assert.Empty(frm.MdiChildren)
        Assert.Empty(ReportedErrors)
        CType(frm, ISwitchboardHost).LoadObject("Category")
        Pump()
        Dim ticks As Integer = 0
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler tm.Tick, Sub()
                                ticks += 1
                                If ticks = 1 Then CallPrivate(frm, "MenuClicked", "mnuFileExit", "")
                                If ticks = 20 Then
                                    Console.Error.WriteLine("Exit left the program running")
                                    Environment.Exit(1)
                                End If
                            End Sub
        tm.Start()
        Application.Run(frm)
        tm.Stop()
        Assert.True(frm.IsDisposed)
    End Sub

    ''' <summary>
    ''' View hides the status bar; the window size, the switchboard width and the hidden status bar
    ''' come back at the next start. A list form's position comes back when it is opened again.
    ''' </summary>
    Public Shared Sub WindowAndFormLayoutComeBack()
        Dim settings As String = Application.UserAppDataPath.Replace("\" & Application.ProductVersion, "") & "\NorthWindApp.config"
        Dim saved As String = If(IO.File.Exists(settings), IO.File.ReadAllText(settings), Nothing)
        Try
            Dim frm As frmMain = StartMain()
            frm.Size = New Size(900, 640)
            CallPrivate(frm, "MenuClicked", "mnuViewStatusBar", "")
            Assert.False(frm.StatusbarVisibility)
            CType(frm, ISwitchboardHost).LoadObject("Customer")
            Pump()
            Dim list As Form = frm.ActiveMdiChild
            list.WindowState = FormWindowState.Normal
            list.Bounds = New Rectangle(30, 20, 420, 330)
            Dim bounds As Rectangle = list.Bounds
            Dim size As Size = frm.Size
            list.Close()
            Pump()
            CType(frm, ISwitchboardHost).LoadObject("Customer")
            Pump()
            Assert.Equal(bounds, frm.ActiveMdiChild.Bounds)
            frm.Close()
            Pump()
            frm = StartMain()
            Assert.Equal(size, frm.Size)
            Assert.False(frm.StatusbarVisibility)
            CallPrivate(frm, "MenuClicked", "mnuViewStatusBar", "")
            Assert.True(frm.StatusbarVisibility)
            frm.Close()
            Pump()
            ' A settings file that cannot be read is reported, and the window opens as on a first run.
            IO.File.WriteAllText(settings, "not settings")
            AnswerNextMessageBox(DialogResult.OK)
            frm = StartMain()
            Assert.True(frm.Visible)
            Assert.True(frm.StatusbarVisibility)
            frm.Close()
        Finally
            If saved Is Nothing Then IO.File.Delete(settings) Else IO.File.WriteAllText(settings, saved)
        End Try
    End Sub

    ''' <summary>
    ''' Save keeps a value still in its editor: the quantity per unit typed, the field not left.
    ''' </summary>
    Public Shared Sub SaveKeepsValueStillInEditor()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Product")), CXDataForm)
        Pump()
        Dim id As Object = Prop(f.Current, "ProductID")
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        f.ActiveControl = CType(Member(f, "txtQuantityPerUnit"), Control)
        f.ActiveControl.Text = "6 x 2 l bottles"
        CType(f, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal("6 x 2 l bottles", Scalar("SELECT QuantityPerUnit FROM Products WHERE ProductID = @p0", id))
        frm.Close()
    End Sub

    ''' <summary>
    ''' In the property grid (Shipper's start-up mode), Cancel after a save brings the changed value
    ''' back, and New opens a new shipper that is filled in and saved.
    ''' </summary>
    Public Shared Sub PropertyGridCancelAndNew()
        Dim frm As frmMain = StartMain()
        CType(frm, ISwitchboardHost).LoadObject("Shipper")
        Pump()
        Dim f As CXWinFormBase = CType(frm.ActiveMdiChild, CXWinFormBase)
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        CallByName(f.Current, "Phone", CallType.Let, "555-0001")
        CType(f, IToolbarHost).InvokeToolAction("Save")
        CallByName(f.Current, "Phone", CallType.Let, "555-0002")
        CType(f, IToolbarHost).InvokeToolAction("Cancel")
        Assert.Equal("555-0001", Prop(f.Current, "Phone"))
        CType(f, IToolbarHost).InvokeToolAction("New")
        Pump()
        Assert.Empty(ReportedErrors)
        Dim added As CXWinFormBase = frm.MdiChildren.OfType(Of frmObjectPropGrid)().Single(Function(g) g IsNot f)
        CallByName(added.Current, "CompanyName", CallType.Let, "Rapid Post")
        CallByName(added.Current, "Phone", CallType.Let, "555-0100")
        CType(added, IToolbarHost).InvokeToolAction("Save")
        Pump()
        Assert.Empty(ReportedErrors)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Shippers WHERE CompanyName = @p0 AND Phone = @p1", "Rapid Post", "555-0100")))
        frm.Close()
    End Sub

    ''' <summary>
    ''' An unknown customer ID on an order is refused with the program's message; the order keeps
    ''' its customer.
    ''' </summary>
    Public Shared Sub UnknownCustomerRefused()
        Dim frm As frmMain = StartMain()
        Dim f As CXDataForm = CType(frm.LoadForm(frm.TypeFromString("Order")), CXDataForm)
        Pump()
        Dim orderID As Object = Prop(f.Current, "OrderID")
        Dim customer As Object = Scalar("SELECT CustomerID FROM Orders WHERE OrderID = @p0", orderID)
        CType(f, IToolbarHost).InvokeToolAction("Edit", True)
        Type(CType(Member(f, "cpfCustomerID"), Control), "ZZZZZ")
        Assert.False(f.AcceptChanges())
        Assert.Contains("CustomerID", ReportedErrors.Single())
        Assert.Equal(customer, Scalar("SELECT CustomerID FROM Orders WHERE OrderID = @p0", orderID))
        AnswerNextMessageBox(DialogResult.No)
        frm.Close()
    End Sub

End Class
