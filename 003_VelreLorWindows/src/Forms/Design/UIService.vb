' Implements the designer's IUIService around one owner window fixed in the constructor: every
' dialog and message box method passes that window as owner, so each one stays modal over it.
' Component editing goes through TypeDescriptor and is handled only when the registered editor is
' a WindowsFormsComponentEditor. The Styles table is filled once at construction and returned as
' the same dictionary each time, so a caller that changes an entry changes it for every later
' reader.
Imports System.Windows.Forms.Design

Namespace Forms.Design
    ''' <summary>
    ''' The designers' user-interface service: messages, errors and dialogs are shown over the
    ''' owner window (the FormDesigner), and Styles gives the owner's font and the highlight colour.
    ''' </summary>
    Public Class UIService
        Implements IUIService

        Private mOwner As IWin32Window
        Private mStyles As New Hashtable

        ''' <summary>
        ''' A bare IWin32Window has no Font, so for a non-Control owner the dialog font falls back
        ''' to Control.DefaultFont.
        ''' </summary>
        Public Sub New(ByVal owner As IWin32Window)
            mOwner = owner
            If TypeOf owner Is Control Then
                mStyles("DialogFont") = CType(owner, Control).Font
            Else
                mStyles("DialogFont") = Control.DefaultFont
            End If
            mStyles("HighlightColor") = SystemColors.Highlight
        End Sub

        Public ReadOnly Property Styles() As IDictionary Implements IUIService.Styles
            Get
                Return mStyles
            End Get
        End Property

        Public Function CanShowComponentEditor(ByVal component As Object) As Boolean Implements IUIService.CanShowComponentEditor
            ' A plain ComponentEditor gives False here, because ShowComponentEditor can only open
            ' a WindowsFormsComponentEditor.
            Return TypeOf ComponentModel.TypeDescriptor.GetEditor(component, GetType(ComponentModel.ComponentEditor)) Is WindowsFormsComponentEditor
        End Function

        Public Function ShowComponentEditor(ByVal component As Object, ByVal parent As IWin32Window) As Boolean Implements IUIService.ShowComponentEditor
            Dim editor As WindowsFormsComponentEditor = TryCast(ComponentModel.TypeDescriptor.GetEditor(component, GetType(ComponentModel.ComponentEditor)), WindowsFormsComponentEditor)
            ' With no suitable editor the call reports that nothing was edited instead of failing.
            If editor Is Nothing Then Return False
            Return editor.EditComponent(component, parent)
        End Function

        Public Function GetDialogOwnerWindow() As IWin32Window Implements IUIService.GetDialogOwnerWindow
            Return mOwner
        End Function

        ''' <summary>
        ''' This service keeps no UI state of its own, so there is nothing to refresh.
        ''' </summary>
        Public Sub SetUIDirty() Implements IUIService.SetUIDirty
        End Sub

        Public Function ShowDialog(ByVal form As Form) As DialogResult Implements IUIService.ShowDialog
            Return form.ShowDialog(mOwner)
        End Function

        Public Sub ShowError(ByVal message As String) Implements IUIService.ShowError
            MessageBox.Show(mOwner, message, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        ''' <summary>
        ''' Both exception overloads go through the string overload, so every error has the same
        ''' look: an empty caption and the error icon.
        ''' </summary>
        Public Sub ShowError(ByVal ex As Exception) Implements IUIService.ShowError
            ShowError(ex.Message)
        End Sub

        Public Sub ShowError(ByVal ex As Exception, ByVal message As String) Implements IUIService.ShowError
            ' The caller's message comes first and the exception text goes on the next line; "Save
            ' failed" with "Disk full" shows as two lines.
            ShowError(message & Environment.NewLine & ex.Message)
        End Sub

        Public Sub ShowMessage(ByVal message As String) Implements IUIService.ShowMessage
            MessageBox.Show(mOwner, message)
        End Sub

        Public Sub ShowMessage(ByVal message As String, ByVal caption As String) Implements IUIService.ShowMessage
            MessageBox.Show(mOwner, message, caption)
        End Sub

        Public Function ShowMessage(ByVal message As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult Implements IUIService.ShowMessage
            Return MessageBox.Show(mOwner, message, caption, buttons)
        End Function

        Public Function ShowToolWindow(ByVal toolWindow As Guid) As Boolean Implements IUIService.ShowToolWindow
            ' No tool windows are hosted, so this always returns False.
            Return False
        End Function
    End Class
End Namespace
