''' <summary>
''' The rest of ARPreview: Init, which ARHelper.PdfPrint calls with the page's proxy, template name,
''' data and template folder, and the FetchData handler the constructor attaches, which hands the
''' report one item of the data per row.
''' </summary>
Partial Public Class ARPreview

    ''' <summary>
    ''' Keeps the data for FetchData and loads the template through InitWOData, for the business
    ''' type the data holds.
    ''' </summary>
    Public Function Init(ByVal objApp As VelreLor.UserInterface.Layout.IApplicationManager, ByVal strRptName As String, ByVal objData As Object, ByVal strRptPath As String) As Boolean
        BODataSource = objData
        Return InitWOData(objApp, objData.BusinessType(), strRptName, strRptPath)
    End Function

    ''' <summary>
    ''' Ends the report after the last item; otherwise copies each report field from the item's
    ''' property of that name, a lookup field as the text its lookup shows, and moves to the next
    ''' item.
    ''' </summary>
    Private Sub ARPreview_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.FetchEventArgs)
        If BODataSource Is Nothing OrElse mlngCurrent >= BODataSource.Count Then
            eArgs.EOF = True
            Return
        End If

        Dim objItem As Object = CType(BODataSource, IList)(mlngCurrent)
        Dim objLayout As VelreLor.UserInterface.Layout.CXObjectLay = mobjApp.GetLayout.CXObjectLays.Item(objItem.GetType().Name)
        For Each objField As DataDynamics.ActiveReports.Field In Me.Fields
            Dim value As Object = GetPropertyValue(objItem, objField.Name)
            If Not objItem.GetType().GetMethod("Get" & objField.Name & "LookupList") Is Nothing Then
                value = GetLookupValue(objLayout.Columns(objField.Name), value)
            End If
            objField.Value = value
        Next
        mlngCurrent += 1
        eArgs.EOF = False
    End Sub

End Class
