Namespace Forms.Design

''' <summary>
''' CallBack function to serve when user is modifying layout information in WYSIWYG designer
''' User can set certain controls to show in Table mode
''' </summary>
Public Delegate Function IsRootControl(ByVal ctl As System.Windows.Forms.Control) As Boolean

End Namespace
