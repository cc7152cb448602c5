Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Windows.Forms

''' <summary>
''' Design-time support for CXTabControl: it turns mouse messages into page hit tests, offers
''' verbs to step between pages and accepts only CXTabPage children.
''' </summary>
Public Class CXTabControlDesigner


    Inherits ParentControlDesigner
    Public Sub New()
        MyBase.New()
    End Sub

    Dim _selectionService As ISelectionService = Nothing

    ''' <summary>
    ''' The service is looked up from the design host on first read and cached; if the host
    ''' returns nothing, the lookup is tried again on the next read.
    ''' </summary>
    ReadOnly Property SelectionService() As ISelectionService
        Get
            If _selectionService Is Nothing Then
                _selectionService = GetService(GetType(ISelectionService))
            End If
            Return _selectionService
        End Get
    End Property

    ''' <summary>
    ''' Always reports False and ignores assignments, so the alignment grid is never painted
    ''' over the pages.
    ''' </summary>
    Protected Overrides Property DrawGrid() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Returning the page collection lets designer operations that include associated
    ''' components, such as copying the control, take its pages along; any other control falls
    ''' back to the base list.
    ''' </summary>
    Public Overrides ReadOnly Property AssociatedComponents() As ICollection
        Get
            If TypeOf Control Is CXTabControl Then
                Return CType(Control, CXTabControl).TabPages
            End If
            Return MyBase.AssociatedComponents
        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            ' 512, 513 and 514 are the Windows mouse-move, left-button-down and left-button-up
            ' messages; the message id is passed on so the control can tell them apart.
            Case 512, 513, 514
                ' The hit test goes to the control this designer is attached to; if it is not
                ' a CXTabControl, the resulting exception is swallowed and the message still
                ' reaches the base designer.
                Try
                    With CType(Control, CXTabControl)
                        .InternalHitTest(New PointF(Me.LoWord(m.LParam.ToInt32), Me.HiWord(m.LParam.ToInt32)), m.Msg)
                    End With
                Catch ex As Exception
                End Try

        End Select
        MyBase.WndProc(m)
    End Sub

    Function HiWord(ByVal dw As Long) As Int32
        If (dw And &H80000000) Then
            Return (dw \ &HFFFF&) - 1
        Else
            Return (dw \ &HFFFF&)
        End If
    End Function

    Function LoWord(ByVal dw As Long) As Int32
        If (dw And &H8000) Then
            Return &H8000 Or (dw And &H7FFF)
        Else
            Return (dw And &HFFFF)
        End If
    End Function

    ''' <summary>
    ''' A new collection is built on every read, and each verb steps the control one page back
    ''' or forward.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            Dim newverbs As New DesignerVerbCollection
            newverbs.Add(New DesignerVerb("Go To Previous Page", AddressOf MovePrev))
            newverbs.Add(New DesignerVerb("Go To Next Page", AddressOf MoveNext))
            Return newverbs
        End Get
    End Property

    Private Overloads Sub MovePrev(ByVal sender As Object, ByVal e As EventArgs)
        CType(Control, CXTabControl).MovePrev()
    End Sub

    Private Overloads Sub MoveNext(ByVal sender As Object, ByVal e As EventArgs)
        CType(Control, CXTabControl).MoveNext()
    End Sub

    'Adds a new tab page
    Private Sub AddPage(ByVal sender As Object, ByVal e As EventArgs)
        CType(Control, CXTabControl).TabPages.Add()
    End Sub

    'Removes a tab page
    Private Sub RemovePage(ByVal sender As Object, ByVal e As EventArgs)
        CType(Control, CXTabControl).RemovePage()
    End Sub

    ''' <summary>
    ''' Only CXTabPage instances may be dropped or moved into the control at design time.
    ''' </summary>
    Public Overrides Function CanParent(ByVal control As Control) As Boolean
        Return TypeOf control Is CXTabPage

    End Function

End Class

''' <summary>
''' Gives the property grid a fixed drop-down of page numbers for a property on a CXTabControl.
''' </summary>
Public Class CXIntegerConverter
    Inherits Int16Converter

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim inst As CXTabControl = TryCast(context.Instance, CXTabControl)
        If inst Is Nothing Then
            Return New StandardValuesCollection(New Integer() {})
        End If
        Dim arr As New ArrayList
        Dim count As Integer
        ' Offers every integer from zero up to and including the page count, so three pages
        ' give 0, 1, 2 and 3.
        For count = 0 To inst.TabPages.Count
            arr.Add(count)
        Next

        Return New StandardValuesCollection(arr)
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetStandardValuesSupported(ByVal context As _
            ITypeDescriptorContext) As Boolean
        Return True
    End Function

End Class
