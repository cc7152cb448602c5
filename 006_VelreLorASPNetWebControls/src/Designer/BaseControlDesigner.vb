Imports System
Imports System.Web.UI.WebControls
Imports System.Web.UI.Design

Namespace Designer

	Public Class BaseControlDesigner
		Inherits ControlDesigner

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' The designer shows a placeholder div containing the component's full type name instead
		''' of the control's real output.
		''' </summary>
		Public Overrides Function GetDesignTimeHtml() As String
			Return "<div>OK -" & Me.Component.GetType.FullName & "</div>"
		End Function

	End Class

End Namespace
