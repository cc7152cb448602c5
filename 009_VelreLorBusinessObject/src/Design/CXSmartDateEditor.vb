Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms
Imports System.Globalization

Namespace Design
''' <summary>
''' Drop-down date editor for a property grid: EditValue shows a MonthCalendar through the editor
''' service and returns the picked date as a string.
''' </summary>
Public Class CXSmartDateEditor
    Inherits System.Drawing.Design.UITypeEditor

    Dim WithEvents mCalendar As MonthCalendar
    ''' <summary>
    ''' Both are held as fields so the DateSelected handler can reach the editor service that
    ''' EditValue obtained and close the drop-down.
    ''' </summary>
    Dim mEditorService As IWindowsFormsEditorService

    'use default format
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

        ' early exit for null reference
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then
            ' use the provider to obtain an IWindowsFormsEditorService
            mEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            ' make sure an editor service was available
            If Not mEditorService Is Nothing Then

                ' create the month calendar control
                mCalendar = New MonthCalendar

                ' set the start and end dates to the current value
                Dim selectedDate As DateTime

                ' The incoming value is treated as text and converted to a date; anything that
                ' fails that conversion falls back to the calendar's MinDate.
                Try
                    selectedDate = CType(value, String)
                Catch
                    selectedDate = mCalendar.MinDate
                End Try

                mCalendar.SelectionStart = selectedDate
                mCalendar.SelectionEnd = selectedDate

                ' begin modal display of the control
                mEditorService.DropDownControl(mCalendar)

                ' return the new value
                ' if the value has changed, convert to a string and return the new string value
                If selectedDate <> mCalendar.SelectionStart Then
                    ' DropDownControl blocks until the drop-down closes, so SelectionStart here is
                    ' the user's choice; only a changed date replaces value, written with
                    ' DateTime.ToString in the current culture.
                    value = mCalendar.SelectionStart.ToString
                End If

                mCalendar.Dispose()
            End If
        End If

        Return value

    End Function

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As _
 UITypeEditorEditStyle
        ' can use the drop down calendar if there is a context
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
            ' Matches the null checks in EditValue; without a context or an instance, the base
            ' style is returned, which offers no editing UI.
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    ''' <summary>
    ''' Closing here ends the blocking DropDownControl call in EditValue.
    ''' </summary>
    Private Sub mCalendar_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mCalendar.DateSelected
        ' close the dropdown calendar as soon as the user clicks a date
        mEditorService.CloseDropDown()
    End Sub

End Class
End Namespace
