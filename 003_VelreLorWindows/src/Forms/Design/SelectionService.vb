Imports System.ComponentModel.Design

Namespace Forms.Design
  ''' <summary>
  ''' Designer selection service over one ArrayList in which new items are inserted at index 0, so
  ''' PrimarySelection is always the most recently added component.
  ''' </summary>
  Public Class SelectionService
    Implements System.ComponentModel.Design.ISelectionService

    Public Event SelectionChanged As EventHandler Implements System.ComponentModel.Design.ISelectionService.SelectionChanged
    Public Event SelectionChanging As EventHandler Implements System.ComponentModel.Design.ISelectionService.SelectionChanging
    Private _Host As System.ComponentModel.Design.IDesignerHost

    Private _SelectedComponents As New ArrayList

    Public ReadOnly Property PrimarySelection() As Object Implements System.ComponentModel.Design.ISelectionService.PrimarySelection
      Get
        If _SelectedComponents.Count > 0 Then
          Return _SelectedComponents.Item(0)
        Else
          Return Nothing
        End If
      End Get
    End Property

    Public ReadOnly Property SelectionCount() As Integer Implements System.ComponentModel.Design.ISelectionService.SelectionCount
      Get
        Return _SelectedComponents.Count
      End Get
    End Property

    Public Function GetComponentSelected(ByVal component As Object) As Boolean Implements System.ComponentModel.Design.ISelectionService.GetComponentSelected
      Return _SelectedComponents.Contains(component)
    End Function

    Public Function GetSelectedComponents() As System.Collections.ICollection Implements System.ComponentModel.Design.ISelectionService.GetSelectedComponents
      ' ToArray returns a separate array, so a caller changing it does not alter the selection.
      Return _SelectedComponents.ToArray
    End Function

    Public Sub SetSelectedComponents(ByVal components As System.Collections.ICollection, ByVal selectionType As System.ComponentModel.Design.SelectionTypes) Implements System.ComponentModel.Design.ISelectionService.SetSelectedComponents

      ' SelectionChanging is always raised first and SelectionChanged exactly once at the end on
      ' every path; Nothing or an empty collection simply clears the selection.
      RaiseEvent SelectionChanging(Me, EventArgs.Empty)

      If components Is Nothing OrElse components.Count = 0 Then
        _SelectedComponents.Clear()
        RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        Exit Sub
      End If

      ' Modifier keys are read from the live keyboard state at call time, not taken from
      ' selectionType.
      Dim ControlKeyDown As Boolean = (Control.ModifierKeys And Keys.Control) = Keys.Control
      Dim ShiftKeyDown As Boolean = (Control.ModifierKeys And Keys.Shift) = Keys.Shift


      Select Case selectionType

        ' Duplicates in the input are skipped and each item goes to the front, so input A, B, C
        ' leaves C, B, A with C as primary.
        Case System.ComponentModel.Design.SelectionTypes.Replace
          _SelectedComponents.Clear()
          'Insert all components at index 0
          For Each c As Object In components
            If GetComponentSelected(c) Then
            Else
              _SelectedComponents.Insert(0, c)
            End If
          Next

        ' With one component and Control or Shift held, that component is toggled: removed if
        ' selected, otherwise added as the new primary.
        Case Else
          'If we are passed only a single component, we will try to toggle
          'selection of that compoent based on whether CONTROL key
          'is being held down
          If components.Count = 1 Then
            If ControlKeyDown OrElse ShiftKeyDown Then
              For Each c As Object In components
                If GetComponentSelected(c) Then
                  _SelectedComponents.Remove(c)
                Else
                  _SelectedComponents.Insert(0, c)
                End If
              Next
              GoTo common
            End If
          End If

          ' Control with several components adds the missing ones to the current selection; Shift
          ' or no modifier replaces it exactly as the Replace case does.
          If ControlKeyDown Then
            'add components in list to current selection
            For Each c2 As Object In components
              If Not GetComponentSelected(c2) Then
                _SelectedComponents.Insert(0, c2)
              End If
            Next
          ElseIf ShiftKeyDown Then
            _SelectedComponents.Clear()
            'add components in list to current selection
            For Each c2 As Object In components
              If Not GetComponentSelected(c2) Then
                _SelectedComponents.Insert(0, c2)
              End If
            Next
          Else
            _SelectedComponents.Clear()
            For Each c2 As Object In components
              If Not GetComponentSelected(c2) Then
                _SelectedComponents.Insert(0, c2)
              End If
            Next
          End If

      End Select

Common:
      ' TrimToSize only shrinks the list's spare capacity; the order and contents stay unchanged.
      _SelectedComponents.TrimToSize()
      RaiseEvent SelectionChanged(Me, EventArgs.Empty)

    End Sub

    Public Sub SetSelectedComponents(ByVal components As System.Collections.ICollection) Implements System.ComponentModel.Design.ISelectionService.SetSelectedComponents
      ' Defaults to MouseDown, so the held modifier keys decide between toggling, adding and
      ' replacing.
      SetSelectedComponents(components, System.ComponentModel.Design.SelectionTypes.MouseDown)
    End Sub


    ''' <summary>
    ''' The host must supply an IComponentChangeService; if it returns Nothing, AddHandler throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal Host As IDesignerHost)
      Me._Host = Host
      Dim cs As System.ComponentModel.Design.IComponentChangeService
      cs = Host.GetService(GetType(IComponentChangeService))
      AddHandler cs.ComponentRemoved, AddressOf OnComponentRemoved
    End Sub
    ''' <summary>
    ''' Events are raised only when the removed component was selected; if that empties the
    ''' selection, the host's root component becomes the selection so it is not left empty.
    ''' </summary>
    Public Sub OnComponentRemoved(ByVal sender As Object, ByVal e As System.ComponentModel.Design.ComponentEventArgs)
      If _SelectedComponents.Contains(e.Component) Then
        RaiseEvent SelectionChanging(Me, EventArgs.Empty)
        _SelectedComponents.Remove(e.Component)
        If _SelectedComponents.Count = 0 Then
          _SelectedComponents.Add(Me._Host.RootComponent)
        End If
        RaiseEvent SelectionChanged(Me, EventArgs.Empty)
      End If
    End Sub

    Protected Overridable Sub OnSelectionChanging(ByVal e As EventArgs)
      RaiseEvent SelectionChanging(Me, e)
    End Sub
    Protected Overridable Sub OnSelectionChanged(ByVal e As EventArgs)
      RaiseEvent SelectionChanged(Me, e)
    End Sub

  End Class

End Namespace
