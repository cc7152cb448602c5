' Displays, as plain text, the DataTextField of the row in its DataView source whose
' DataValueField matches SelectedValueEx, which is kept in view state.
Option Explicit On

Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.ASPNet.WebForm
Imports System.Data

Public Class LookupLabel
    Inherits ListControl

    <Bindable(True), Category("Appearance"), DefaultValue("")> _
    Public Property SelectedValueEx() As Object
        Get
            Return Me.ViewState("SelectedValueEx")
        End Get
        Set(ByVal Value As Object)
            Me.ViewState("SelectedValueEx") = Value
        End Set
    End Property

    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim objView As DataView
        ' DataSource must be a DataView or Nothing for this cast to succeed.
        objView = CType(Me.DataSource, DataView)

        If Not objView Is Nothing And Not (Me.DataValueField = "") And Not (Me.DataTextField = "") And Not (Me.SelectedValueEx Is Nothing) Then
            ' The value is compared as a quoted string, e.g. field "Id" and value 5 give
            ' "[Id]='5'"; only the first matching row is written, and nothing when none match.
            objView.RowFilter = "[" & Me.DataValueField & "]='" & Me.SelectedValueEx & "'"

            If objView.Count > 0 Then
                writer.Write(objView(0)(Me.DataTextField))
            End If

            ' Clears the filter so the shared view shows all rows again.
            objView.RowFilter = ""

        End If

    End Sub

End Class
