''' <summary>
''' A date box for pages and grid edit rows: renders a text input that shows SelectedDate as a
''' short date and reads the posted text back on postback. SelectedDate is an Object, as the
''' business objects' date properties are: a Date when the box holds a date, DBNull otherwise.
''' </summary>
<System.Web.UI.ControlBuilder(GetType(DatePickerControlBuilder)), _
System.Web.UI.ToolboxData("<{0}:DatePicker runat=server></{0}:DatePicker>")> _
Public Class DatePicker
    Inherits System.Web.UI.WebControls.WebControl
    Implements System.Web.UI.IPostBackDataHandler

    Public Sub New()
        MyBase.New(System.Web.UI.HtmlTextWriterTag.Input)
    End Sub

    ''' <summary>
    ''' Kept in view state. Any value that is not a date (Nothing, DBNull, empty or other text)
    ''' clears it.
    ''' </summary>
    <System.ComponentModel.Bindable(True)> Public Property SelectedDate() As Object
        Get
            Dim objValue As Object = ViewState("SelectedDate")
            If objValue Is Nothing Then Return DBNull.Value
            Return objValue
        End Get
        Set(ByVal Value As Object)
            If IsDate(Value) Then
                ViewState("SelectedDate") = CDate(Value)
            Else
                ViewState.Remove("SelectedDate")
            End If
        End Set
    End Property

    Protected Overrides Sub AddAttributesToRender(ByVal writer As System.Web.UI.HtmlTextWriter)
        MyBase.AddAttributesToRender(writer)
        writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Type, "text")
        writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Name, UniqueID)
        If Not SelectedDate Is DBNull.Value Then
            writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Value, CDate(SelectedDate).ToShortDateString())
        End If
    End Sub

    Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements System.Web.UI.IPostBackDataHandler.LoadPostData
        Dim objOld As Object = SelectedDate
        SelectedDate = postCollection(postDataKey)
        Return Not Object.Equals(objOld, SelectedDate)
    End Function

    Public Sub RaisePostDataChangedEvent() Implements System.Web.UI.IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub

End Class
