Imports System.Text

''' <summary>
''' Exception used to report non compliant business object
''' </summary>
''' <remarks>
''' Uses this exception if you need to validate the a collection
''' </remarks>
<Serializable()> _
Public Class CXAppRuleValidationException

    Inherits CXAppException

    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <param name="ValidationDisplayText">Text of the non compliant data.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ValidationDisplayText As String)
        MyBase.New()

        ' The message starts with the localized "RuleBroken" text, then a separator, then the
        ' caller's text.
        Dim newMessage As New StringBuilder
        newMessage.Append(DBFunctions.StringResMgr.GetString("RuleBroken"))
        newMessage.Append(ControlChars.CrLf, 2)
        newMessage.Append(ValidationDisplayText)

        ' The composed message is set before the log write, so the event-log entry reads Message
        ' after it.
        SetCustomMessage(newMessage.ToString)

        ' The entry is written on every construction, even when the exception is never thrown.
        CXEventLog.WriteEntry(Message)
    End Sub
End Class
