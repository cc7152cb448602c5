' Provides a design-time drop-down editor that edits a property holding date text with a
' MonthCalendar. EditValue parses the current value, preselects it, and shows the calendar through
' the editor service. Picking a date fires DateSelected, which closes the drop-down. The new date
' is returned as a string only if the selection changed; otherwise the original value object comes
' back untouched. GetEditStyle asks for drop-down style only when there is an instance being
' edited.
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Namespace Design
    Public Class CXSmartDateEditor
        Inherits UITypeEditor

        ''' <summary>
        ''' WithEvents lets the Handles clause attach DateSelected to each new calendar assigned
        ''' here.
        ''' </summary>
        Private WithEvents mCalendar As MonthCalendar
        Private mEditorService As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

            If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) AndAlso Not (provider Is Nothing) Then
                mEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

                If Not (mEditorService Is Nothing) Then

                    mCalendar = New MonthCalendar
                    Dim CancelValue As Date
                    Try
                        CancelValue = CDate(CStr(value))
                    Catch
                        ' Empty or unparseable text starts the calendar at its minimum date.
                        CancelValue = mCalendar.MinDate
                    End Try
                    mCalendar.SelectionStart = CancelValue
                    mCalendar.SelectionEnd = CancelValue
                    ' Blocks until CloseDropDown is called or the user dismisses the drop-down.
                    mEditorService.DropDownControl(mCalendar)
                    ' Comparing with the preset date leaves value unchanged when the user closes
                    ' without picking a different day.
                    If CancelValue <> mCalendar.SelectionStart Then
                        value = mCalendar.SelectionStart.ToString()
                    End If
                    mCalendar.Dispose()
                End If
            End If
            Return value
        End Function


        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If Not (context Is Nothing) AndAlso (context.Instance Is Nothing) = False Then
                Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
            End If
            Return MyBase.GetEditStyle(context)
        End Function

        Private Sub mCalendar_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mCalendar.DateSelected
            mEditorService.CloseDropDown()
        End Sub


    End Class
End Namespace
