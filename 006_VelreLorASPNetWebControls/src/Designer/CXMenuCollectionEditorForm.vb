Imports System
Imports System.Windows.Forms
Imports System.Drawing.Design

Namespace Designer

	''' <summary>
	''' Edits a CXWebMenuItems collection in place. Each tree node wraps one CXWebMenuItem, and
	''' every add or remove changes both the tree and the item collections so they stay in step.
	''' </summary>
	Public Class CXMenuCollectionEditorForm

		''' <summary>
		''' These are the root items passed in by the editor. Top-level tree nodes mirror its
		''' entries, and the form adds to and removes from it directly.
		''' </summary>
		Private _rootItems As CXWebMenuItems
		Private _editor As UITypeEditor

		Sub New(ByVal value As Object, ByVal editor As UITypeEditor)
			InitializeComponent()
			Me._rootItems = DirectCast(value, CXWebMenuItems)
			Me._editor = editor
			' This must run after InitializeComponent, because building the nodes adds them to
			' treeView1.
			InitFromComponent()
		End Sub

		Private Sub InitFromComponent()
			Dim f1 As Integer = 0
			While f1 < Me._rootItems.Count
				Dim node As New MenuItemNode
				node.Item = Me._rootItems(f1)
				' Passing Nothing as the parent makes AddNode place the node at the tree's top
				' level.
				Me.AddNode(Nothing, node)
				f1 += 1
			End While 'f1
		End Sub

		''' <summary>
		''' Builds the tree depth-first: the node's children are attached before the node itself
		''' joins its parent or the tree. For an item with two sub-items, both child nodes go under
		''' node first, and then node is added.
		''' </summary>
		Private Sub AddNode(ByVal parentNode As MenuItemNode, ByVal node As MenuItemNode)
			Dim f1 As Integer = 0
			While f1 < node.Item.Items.Count
				Dim newNode As New MenuItemNode
				newNode.Item = node.Item.Items(f1)
				Me.AddNode(node, newNode)
				f1 += 1
			End While 'f1
			If Not parentNode Is Nothing Then
				parentNode.Nodes.Add(node)
			Else
				' Parent is null
				treeView1.Nodes.Add(node)
			End If
		End Sub

		Private Sub RemoveNode(ByVal node As MenuItemNode)
			' For each TreeNode child of the node, we will remove all  
			' its children and then itself.
			Dim f1 As Integer = node.Nodes.Count - 1
			While f1 >= 0
				Me.RemoveNode(CType(node.Nodes(f1), MenuItemNode))
				f1 -= 1
			End While 'f1
			' The item is detached from its parent item's Items, or from the root collection when
			' the node is top level. This happens before the tree node is removed, while
			' node.Parent is still set.
			If Not node.Parent Is Nothing Then
				CType(node.Parent, MenuItemNode).Item.Items.Remove(node.Item)
			Else
				Me._rootItems.Remove(node.Item)
			End If
			' Parent is null  
			node.Remove()
		End Sub

		''' <summary>
		''' Add creates a sibling of the selection. It goes at the top level when nothing or a root
		''' node is selected, and otherwise under the selected node's parent.
		''' </summary>
		Private Sub button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button1.Click
			' Determine whether node is a root node or a child node and add to proper parent
			If treeView1.SelectedNode Is Nothing OrElse treeView1.SelectedNode.Parent Is Nothing Then
				' Add root node which has no parent    
				Dim node As New MenuItemNode
				node.Item = New CXWebMenuItem
				Me._rootItems.Add(node.Item)
				treeView1.Nodes.Add(node)
				' Selecting the new node raises AfterSelect, which shows the new item in the
				' property grid.
				treeView1.SelectedNode = node
			Else
				' Add sibling node, which has a parent
				Dim node As New MenuItemNode
				node.Item = New CXWebMenuItem
				CType(treeView1.SelectedNode.Parent, MenuItemNode).Item.Items.Add(node.Item)
				treeView1.SelectedNode.Parent.Nodes.Add(node)
				treeView1.SelectedNode = node
			End If
		End Sub

		''' <summary>
		''' Add Child puts the new item under the selected item; with no selection it does nothing.
		''' </summary>
		Private Sub button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button3.Click
			' Add child to selected item
			If treeView1.SelectedNode Is Nothing Then
				Return
			End If
			Dim node As New MenuItemNode
			node.Item = New CXWebMenuItem
			CType(treeView1.SelectedNode, MenuItemNode).Item.Items.Add(node.Item)
			treeView1.SelectedNode.Nodes.Add(node)
			treeView1.SelectedNode = node
		End Sub

		Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeView1.AfterSelect
			' The grid edits the item object itself, and MenuItemNode updates its caption through
			' TextChanged.
			propertyGrid1.SelectedObject = CType(treeView1.SelectedNode, MenuItemNode).Item
		End Sub

		Private Sub button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button2.Click
			If Not treeView1.SelectedNode Is Nothing Then
				RemoveNode(CType(treeView1.SelectedNode, MenuItemNode))
			End If
		End Sub

		Private Sub button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button4.Click
			' The editor commits or cancels its designer transaction based on this result.
			Me.DialogResult = DialogResult.OK
		End Sub

		Private Sub button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button5.Click
			Me.DialogResult = DialogResult.Cancel
		End Sub


		''' <summary>
		''' The Delete key does the same as the Remove button.
		''' </summary>
		Private Sub treeView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles treeView1.KeyDown
			If Not treeView1.SelectedNode Is Nothing AndAlso e.KeyCode = Keys.Delete Then
				RemoveNode(CType(treeView1.SelectedNode, MenuItemNode))
			End If
		End Sub
	End Class

End Namespace
