Imports System
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

Namespace Designer

	''' <summary>
	''' A modal UITypeEditor that opens CXMenuCollectionEditorForm on the value being edited. It
	''' wraps the session in a designer transaction, so the whole edit is committed or cancelled as
	''' one unit.
	''' </summary>
	Public Class CXMenuCollectionEditor
		Inherits UITypeEditor

		''' <summary>
		''' Set by EditValue so that change notifications raised during the dialog can be forwarded
		''' to the property's context.
		''' </summary>
		Friend context As ITypeDescriptorContext

		''' <summary>
		''' Resolves the designer host through the saved context, so it works only after EditValue
		''' has set context.
		''' </summary>
		Friend Overridable Function CreateInstance(ByVal itemType As Type) As Object
			Return CreateInstance(itemType, DirectCast(context.GetService(GetType(IDesignerHost)), IDesignerHost), Nothing)
		End Function

		''' <summary>
		''' Creates itemType through its parameterless constructor via Activator.CreateInstance.
		''' </summary>
		Friend Shared Function CreateInstance(ByVal itemType As Type, ByVal host As IDesignerHost, ByVal name As String) As Object
			Dim instance As Object = Activator.CreateInstance(itemType)
			Return instance
		End Function

		Public Sub New()
		End Sub

		''' <summary>
		''' Modal makes the property grid offer a button that calls EditValue.
		''' </summary>
		Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
			Return UITypeEditorEditStyle.Modal
		End Function


		Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
			Dim ok As Boolean = True

			' Without a context, an instance or a provider, no dialog is shown and the value comes
			' back unchanged.
			If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then
				'editorservice: An IWindowsFormsEditorService instance 
				Dim editorservice As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

				Me.context = context
				If Not editorservice Is Nothing Then
					'show the real editor form with the current value 
					Dim editor As New CXMenuCollectionEditorForm(value, Me)
					editor.Text = "Menu Collection Editor"

					'begin a transaction 
					Dim htmlservice As IDesignerHost
					Dim transaction As DesignerTransaction = Nothing
					Dim changesvc As IComponentChangeService = Nothing

					' The transaction and the change listeners are optional. With no designer host
					' or change service, the dialog still runs but no transaction is created.
					htmlservice = DirectCast(provider.GetService(GetType(IDesignerHost)), IDesignerHost)
					If Not htmlservice Is Nothing Then
						transaction = htmlservice.CreateTransaction("MenuCollectionEditorUndo")
						changesvc = DirectCast(htmlservice.GetService(GetType(IComponentChangeService)), IComponentChangeService)
						If Not changesvc Is Nothing Then
							' While the dialog is open, component change events from the host are
							' relayed to the context.
							AddHandler changesvc.ComponentChanged, AddressOf OnComponentChanged
							AddHandler changesvc.ComponentChanging, AddressOf OnComponentChanging
						End If
					End If

					'show editor 
					Try
						' Any result other than OK, or any exception from the dialog, counts as a
						' cancel.
						If editorservice.ShowDialog(editor) <> DialogResult.OK Then
							ok = False
						End If
					Catch
						ok = False
					End Try
					editor.Dispose()

					'end the transaction 
					If Not changesvc Is Nothing Then
						' Handlers are detached whether or not the dialog succeeded, so this
						' editor keeps no subscription after returning.
						RemoveHandler changesvc.ComponentChanged, AddressOf OnComponentChanged
						RemoveHandler changesvc.ComponentChanging, AddressOf OnComponentChanging
					End If

					If Not transaction Is Nothing Then
						If ok = True Then
							' On OK the context is told the property changed before the commit;
							' otherwise the transaction is cancelled.
							context.OnComponentChanged()
							transaction.Commit()
						Else
							transaction.Cancel()
						End If
					End If
				End If
			End If

			' The same object always comes back, because the form edits the collection in place.
			Return value
		End Function

		Private Sub OnComponentChanged(ByVal sender As Object, ByVal e As ComponentChangedEventArgs)
			OnComponentChanged()
		End Sub

		Protected Sub OnComponentChanged()
			Me.context.OnComponentChanged()
		End Sub

		Private Sub OnComponentChanging(ByVal sender As Object, ByVal e As ComponentChangingEventArgs)
			OnComponentChanging()
		End Sub

		Protected Sub OnComponentChanging()
			Me.context.OnComponentChanging()
		End Sub
	End Class

	''' <summary>
	''' A tree node that carries one CXWebMenuItem and keeps its caption equal to the item's Text.
	''' </summary>
	Public Class MenuItemNode
		Inherits TreeNode

		Public Sub New()
			MyBase.New()
		End Sub

		Private _item As CXWebMenuItem

		Private Sub TextChanged(ByVal sender As Object, ByVal args As EventArgs)
			Me.Text = Me._item.Text
		End Sub

		Public Property Item() As CXWebMenuItem
			Get
				Return Me._item
			End Get

			Set(ByVal Value As CXWebMenuItem)
				' Unhooking the previous item stops a reassigned node from following the old
				' item's text changes.
				If Not Me._item Is Nothing Then
					RemoveHandler Me._item.TextChanged, AddressOf Me.TextChanged
				End If

				' Value must not be Nothing, since its Text is read and its TextChanged event is
				' hooked at once.
				Me._item = Value
				' Init text
				Me.Text = Me._item.Text
				' Listen for name changes
				AddHandler Me._item.TextChanged, AddressOf Me.TextChanged
			End Set
		End Property

	End Class

End Namespace
