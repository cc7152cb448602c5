' Drop-down that remembers a requested selected value in view state under its ID plus
' "SelectedValueEx" and reapplies it just before rendering, so a value set before the items are
' bound is still selected once they exist.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.BusinessObject

<DefaultProperty("SelectedValue"), ToolboxData("<{0}:DropdownListEx runat=server></{0}:DropdownListEx>")> _
Public Class DropdownListEx
    Inherits System.Web.UI.WebControls.DropDownList

    <Bindable(True), Category("Appearance"), DefaultValue("")> _
    Public Property SelectedValueEx() As Object
        Get
            ' With no items there is no selection to read, so Nothing is returned.
            If Items.Count = 0 Then
                Return Nothing
            Else
                Return SelectedItem.Value

            End If
        End Get
        Set(ByVal Value As Object)
            ' Stored first so Render can apply it later; when items exist but none has a matching
            ' value, the current selection is left unchanged.
            ViewState(ID & "SelectedValueEx") = Value
            Dim objItem As ListItem
            If Items.Count = 0 Then
                Exit Property
            End If

            objItem = Items.FindByValue(CStr(Value))

            If Not objItem Is Nothing Then
                SelectedIndex = Items.IndexOf(objItem)
            End If
        End Set
    End Property

    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim objObj As Object
        objObj = ViewState(ID & "SelectedValueEx")

        Dim objItem As ListItem
        objItem = Items.FindByValue(CStr(objObj))

        If Not objItem Is Nothing Then
            SelectedIndex = Items.IndexOf(objItem)
        End If


        MyBase.Render(writer)
    End Sub

    ''' <summary>
    ''' Records the user's new choice so Render does not restore the older stored value.
    ''' </summary>
    Private Sub DropdownListEx_SelectedIndexChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles MyBase.SelectedIndexChanged
        ViewState(ID & "SelectedValueEx") = SelectedValue

    End Sub


End Class
