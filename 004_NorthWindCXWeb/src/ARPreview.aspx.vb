Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Design
Imports DataDynamics.ActiveReports
Imports CSLA.Core
Imports VelreLor.BusinessObject
Imports VelreLor.ASPNet.WebControls
Imports VelreLor.CWObject
Imports CSLA.Grid
Imports VelreLor.UserInterface.Layout

Partial Public Class ARPreview
    Inherits ActiveReport
    Dim WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private mobjApp As VelreLor.UserInterface.Layout.IApplicationManager
    Private mblnHasSubReport As Boolean = False
    Private mobjData As SortableCollectionBase
    Private mlngCurrent As Integer
    Private mstrReportPath As String

    Public Sub New()
        Call InitializeReport()
        AddHandler Me.FetchData, AddressOf ARPreview_FetchData
    End Sub

    Public Sub InitializeReport()

        ' Loads the layout embedded in the assembly under this resource name, so a report built
        ' with the constructor alone has its sections before any other call.
        LoadLayout(Me.GetType(), "NorthWindCXWeb.ARPreview.rpx")

        ' Assigning these WithEvents fields attaches the Handles clauses, such as
        ' PageFooter_Format, to the sections the layout just created.
        PageHeader = Me.Sections.Item("PageHeader")
        Detail = Me.Sections.Item("Detail")
        PageFooter = Me.Sections("PageFooter")
    End Sub

    Public Property BODataSource() As SortableCollectionBase
        Get
            Return mobjData
        End Get
        Set(ByVal Value As SortableCollectionBase)
            mobjData = Value
        End Set
    End Property
    ''' <summary>
    ''' Replaces the embedded layout with a layout file read from disk, sends the header background
    ''' shape behind the other header controls, and then sets every tagged label's caption from the
    ''' resource library.
    ''' </summary>
    Public Function InitWOData(ByVal objApp As VelreLor.UserInterface.Layout.IApplicationManager, ByVal curType As System.Type, ByVal strRptName As String, ByVal strRptPath As String) As Boolean

        Dim objTemp As Object
        Dim objControl As DataDynamics.ActiveReports.ARControl
        mobjApp = objApp
        Dim objLayout As VelreLor.UserInterface.Layout.CXObjectLay
        ' The layout entry is found by the business type's short name, and its Name gives the
        ' group header section used as a fallback below.
        objLayout = mobjApp.GetLayout.CXObjectLays.Item(curType.Name)


        ' The folder and file name are joined with one backslash, so "C:\Reports" and "Orders.rpx"
        ' give "C:\Reports\Orders.rpx".
        Me.LoadLayout(strRptPath & "\" & strRptName)
        PageHeader = Me.Sections.Item("PageHeader")
        Detail = Me.Sections.Item("Detail")
        PageFooter = Me.Sections("PageFooter")
        mstrReportPath = strRptPath
        ''set rptHeader for report
        Try
            CType(PageHeader, Section).Controls("shpHeader").SendToBack()
        Catch

            ' Reached when the page header has no shpHeader control, for example a group header
            ' named "ghCustomer" when the layout's Name is "Customer".
            Try
                CType(Me.Sections.Item("gh" & objLayout.Name), Section).Controls("shpHeader").SendToBack()
            Catch
            End Try
        End Try

        For Each objTemp In Me.Sections
            With objTemp
                If CType(objTemp, Section).Controls.Count > 0 Then
                    For Each objControl In CType(objTemp, Section).Controls
                        If TypeOf objControl Is DataDynamics.ActiveReports.Label Then
                            Try
                                ' A label's Tag holds its resource key, and labels without a Tag
                                ' keep their designed text. The empty Catch lets one failed lookup
                                ' leave only that label unchanged while the loop goes on.
                                If Not objControl.Tag Is Nothing Then
                                    CType(objControl, DataDynamics.ActiveReports.Label).Text = mobjApp.LoadResStringFromLib(CStr(objControl.Tag))
                                End If
                            Catch

                            End Try

                        End If

                    Next
                End If

            End With
        Next
        Return True
    End Function

    ''' <summary>
    ''' Sorts the lookup view on its first column, finds the row whose key equals value, and returns
    ''' that row's second column, so value 3 with row (3, "Shipped") gives "Shipped".
    ''' </summary>
    Private Function GetLookupValue(ByVal objFld As CXField, ByVal value As Object) As String
        On Error Resume Next
        Dim arValue(0) As Object
        Dim objView As DataView = objFld.FieldLookupDomain(Nothing)
        Dim strReturn As String
        Dim temp As Integer

        arValue(0) = value
        With objView
            .Sort = objView.Table.Columns(0).ColumnName
            temp = .Find(arValue)
            If temp <> -1 Then
                Return (.Item(temp).Item(1))
            End If
        End With
    End Function
    ''' <summary>
    ''' Runs each time a page footer is formatted, so every page shows the current date in long date
    ''' format.
    ''' </summary>
    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        Try
            CType(PageFooter.Controls.Item("lblPrintDate_"), DataDynamics.ActiveReports.Label).Text = "Printed On: " & Format(Now, "Long Date")
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Registers every control's DataField as a report field, for the controls in all sections,
    ''' before any record is fetched.
    ''' </summary>
    Private Sub ARPreview_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Dim objControl As DataDynamics.ActiveReports.ARControl
        Dim objTemp As Section
        For Each objTemp In Me.Sections
            If objTemp.Controls.Count > 0 Then
                For Each objControl In objTemp.Controls

                    If Not objControl.DataField = "" And Not objControl.DataField = String.Empty Then
                        Me.Fields.Add(objControl.DataField)
                    End If
                Next
            End If
        Next
        ' The position counter starts again at zero each time the data is initialized.
        mlngCurrent = 0

    End Sub
    Private Function GetProperty(ByVal ObjectType As Type, ByVal prop As String) As System.Reflection.PropertyInfo
        ' These flags find public or non-public and instance or static properties, including
        ' static ones declared on base types.
        Return ObjectType.GetProperty(prop, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.FlattenHierarchy Or System.Reflection.BindingFlags.Instance)
    End Function

    Private Function GetPropertyValue(ByVal obj As Object, ByVal prop As String, ByVal ParamArray index() As Object) As Object
        Dim pi As System.Reflection.PropertyInfo = GetProperty(obj.GetType, prop)
        Try
            Return pi.GetValue(obj, index)
        Catch ex As System.Exception
            ' Rethrows the innermost exception, so the caller gets the property getter's own error
            ' instead of the reflection wrapper.
            Throw ex.GetBaseException
        End Try
    End Function


End Class
