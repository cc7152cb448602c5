' Loads a small layout XML fixture into a CXLayoutFile and checks what the reader builds from it:
' toolbar and menu trees, per-object column settings, format styles and format conditions. One
' test checks a Clone of the loaded file, and the rest each read a fresh load, so no test sees
' another's changes.
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports VelreLor.UserInterface.Layout
Imports Xunit

Public Class CXLayoutFileTests

    ' TestData/small_lay.xml: one condition, two styles, one toolbar button, a nested menu and one
    ' business object whose Balance column carries its own CellStyle and fmtConditions.
    Private Shared Function LoadSmall() As CXLayoutFile
        ' The fixture is looked up next to the built test assembly, so TestData has to be copied
        ' into the output folder.
        Dim folder = Path.GetDirectoryName(GetType(CXLayoutFileTests).Assembly.Location)
        Return CXLayoutFile.NewLayoutFile(Path.Combine(folder, "TestData", "small_lay.xml"))
    End Function

    <Fact>
    Public Sub LayoutFileIsReadAndWrittenBackWhole()
        ' Clone writes the whole loaded graph out (binary) and reads it back.
        Dim copy = DirectCast(LoadSmall().Clone(), CXLayoutFile)

        ' Checking the copy instead of the original shows that the clone carries flags, keyed
        ' collections and parent links across.
        Assert.True(copy.ShowQuickLaunch)
        Assert.Equal(New String() {"Customer", "Order"}, copy.TButtons("Save").VisibleObjects.Cast(Of String)().ToArray())
        Dim exitItem = copy.Menus("mnuFile").SubItems("mnuFileExit")
        Assert.Equal(115, exitItem.ShortCutKey)
        ' Assert.Same shows that the cloned child's parent link points at the copy's own menu
        ' object, not at a separate instance.
        Assert.Same(copy.Menus("mnuFile"), exitItem.ParentButton)
        Dim customer = copy.CXObjectLays("Customer")
        Assert.Equal(FieldControlAlignEnum.fcRight, customer.Columns("Balance").FieldControlAlign)
        Assert.Equal(SortOrderEnum.soSortAscending, customer.SortFields("CustomerID").SortOrder)
        Assert.Equal("Order", customer.RelatedLookupNames(0))
    End Sub

    <Fact>
    Public Sub ColumnCellStyleComesBeforeItsNamedFormat()
        Dim customer = LoadSmall().CXObjectLays("Customer")
        ' CustomerID has no CellStyle of its own, so it takes the named style "Plain". Balance has
        ' its own CellStyle, and that style wins over any named format.
        Assert.Equal("Plain", customer.Columns("CustomerID").FormatStyle.Name)
        Dim own = customer.Columns("Balance").FormatStyle
        Assert.Equal("CellStyle", own.Name)
        Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb(), own.BackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub StyleColorsAreOleAndFontSizeIsInTenThousandthsOfAPoint()
        Dim warn = LoadSmall().FormatStyles("Warn")
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), warn.BackColor.ToArgb())
        Assert.Equal(9.0F, warn.Font.SizeInPoints)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic, warn.Font.Style)
    End Sub

    <Fact>
    Public Sub ColumnConditionsListedTwiceResolveOnceToTheLayoutCondition()
        Dim conditions = LoadSmall().CXObjectLays("Customer").Columns("Balance").FormatConditions
        ' The conditions listed twice on Balance collapse to a single entry. That entry is the
        ' layout-level condition, carrying its operator and its Warn style.
        Assert.Equal(1, conditions.Count)
        Assert.Equal(coConditionOperatorEnum.coLessThan, conditions(0).Operator)
        Assert.Equal("Warn", conditions(0).FormatStyle.Name)
    End Sub

    <Fact>
    Public Sub ColumnListUnknownNameBecomesReadOnlyField()
        Dim fields = LoadSmall().CXObjectLays("Customer").ColumnLists("Customer_List").FieldColumns
        ' Total still takes its place in the field list, in list order, and comes back read-only,
        ' while the known column Balance stays editable.
        Assert.Equal(New String() {"CustomerID", "Balance", "Total"}, fields.Cast(Of CXField)().Select(Function(f) f.FieldName).ToArray())
        Assert.Equal(80, fields("CustomerID").Width)
        Assert.True(fields("Total").FieldReadOnly)
        Assert.False(fields("Balance").FieldReadOnly)
    End Sub

End Class
