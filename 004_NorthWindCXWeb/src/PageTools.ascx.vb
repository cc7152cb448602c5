''' <summary>
''' The tool row above every list: Search, New, Show all / Show pages and Print, with the record
''' count. A click raises PageToolChanged with the action; Show toggles ShowAll first. ShowAll and
''' PageSize live in view state.
''' </summary>
Public Class PageTools
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' The action a PageToolChanged event carries; each value is raised by exactly one of the four
    ''' link handlers below.
    ''' </summary>
    Public Enum PageToolConstants
        ptSearch
        ptNew
        ptShow
        ptPrint
    End Enum

    ''' <summary>
    ''' Holds one action, fixed when it is constructed.
    ''' </summary>
    Public Class PageToolsEventArgs
        Inherits System.EventArgs

        Private mToolAction As PageToolConstants

        Public Sub New(ByVal action As PageToolConstants)
            mToolAction = action
        End Sub

        Public ReadOnly Property ToolAction() As PageToolConstants
            Get
                Return mToolAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This is the only way the control reports a click. The host page decides what each action
    ''' does.
    ''' </summary>
    Public Event PageToolChanged(ByVal sender As Object, ByVal e As PageToolsEventArgs)

    Protected WithEvents lnkSearch As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkNew As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkShow As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkPrint As System.Web.UI.WebControls.LinkButton
    Protected WithEvents RecordCount As System.Web.UI.WebControls.Literal

    Public Property ShowAll() As Boolean
        Get
            ' A value never set reads as False, so a fresh list starts in paged mode.
            Return CBool(If(ViewState("ShowAll"), False))
        End Get
        Set(ByVal Value As Boolean)
            ViewState("ShowAll") = Value
        End Set
    End Property

    Public Property PageSize() As Integer
        Get
            ' A value never set reads as 10. Nothing in this control sets it.
            Return CInt(If(ViewState("PageSize"), 10))
        End Get
        Set(ByVal Value As Integer)
            ViewState("PageSize") = Value
        End Set
    End Property

    Public Sub SetRecordCount(ByVal count As Integer)
        ' For example, 1 gives "1 record", while 0 and 2 give "0 records" and "2 records".
        RecordCount.Text = count.ToString() & If(count = 1, " record", " records")
    End Sub

    ''' <summary>While the search panel shows, only New stays next to it.</summary>
    Public Sub IsSearchMode(ByVal searching As Boolean)
        ' Passing False shows all four again; lnkNew is never hidden.
        lnkSearch.Visible = Not searching
        lnkShow.Visible = Not searching
        lnkPrint.Visible = Not searching
        RecordCount.Visible = Not searching
    End Sub

    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        MyBase.OnPreRender(e)
        ' The caption is set at PreRender, after click events, so it follows a toggle made in the
        ' same postback. With ShowAll True, the link offers "Show pages".
        lnkShow.Text = If(ShowAll, "Show pages", "Show all")
    End Sub

    Private Sub lnkSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSearch.Click
        RaiseEvent PageToolChanged(Me, New PageToolsEventArgs(PageToolConstants.ptSearch))
    End Sub

    Private Sub lnkNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkNew.Click
        RaiseEvent PageToolChanged(Me, New PageToolsEventArgs(PageToolConstants.ptNew))
    End Sub

    Private Sub lnkShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkShow.Click
        ' ShowAll is toggled before the event is raised, so handlers already read the new value.
        ShowAll = Not ShowAll
        RaiseEvent PageToolChanged(Me, New PageToolsEventArgs(PageToolConstants.ptShow))
    End Sub

    Private Sub lnkPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkPrint.Click
        RaiseEvent PageToolChanged(Me, New PageToolsEventArgs(PageToolConstants.ptPrint))
    End Sub

End Class
