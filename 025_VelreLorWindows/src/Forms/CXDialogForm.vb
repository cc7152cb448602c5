Imports VelreLor.Windows.Forms.Search
Imports VelreLor.BO


Namespace Forms

''' <summary>
''' Base dialog for one record in which Cancel, OK and Apply work with IsDirtyChanged, and the
''' navigation buttons are locked while there are unsaved edits.
''' </summary>
Public Class CXDialogForm
    Inherits CXDataForm

#Region " Deklarationen "

#Region " Protected "

    ''' <summary>
    ''' Set by OnApply after AcceptChanges and read by OnCancel; it is never reset here, so once any
    ''' Apply has happened, Cancel reports OK for the rest of the dialog's life.
    ''' </summary>
    Protected mblnSaved As Boolean

#End Region

#End Region

#Region " Windows-Formularbezogener Code "
    '
    'Einer Windows Forms-Klasse hinzugefügt
    '

    Public Sub New()
        MyBase.New()

        '
        'Erforderlich für die Unterstützung des Windows Form-Designers
        '
        InitializeComponent()

        '
        'Fügen Sie den Konstruktorcode NACH InitializeComponent() hinzu.
        '
    End Sub

#End Region

#Region " Protected UI Properties "

    ''' <summary>
    ''' Liefert einen Wahrheitswert darüber zurück, ob das Objekt gültig ist oder nicht
    ''' </summary>        
    ''' -----------------------------------------------------------------------------
    Protected Overridable ReadOnly Property IsDataValid() As Boolean
        Get
            ' With no records there is no Current to ask, so the data counts as valid and OK stays
            ' enabled on an empty source.
            If DataSource.Count = 0 Then
                Return True
            Else
                Return Current.IsValid
            End If
        End Get
    End Property
#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Methode, die einen Abgleich der Kontrollelemente herstellt 
    ''' </summary>        
    ''' -----------------------------------------------------------------------------
    Protected Friend Overrides Sub IsDirtyChanged()
        MyBase.IsDirtyChanged()

        ' Apply needs both pending edits and valid data, while all four navigation buttons turn
        ' off as soon as the record is dirty, so the user must apply or cancel before moving to
        ' another record.
        cmdApply.Enabled = IsDirty AndAlso IsDataValid
        cmdFirst.Enabled = Not IsDirty
        cmdPrev.Enabled = Not IsDirty
        cmdNext.Enabled = Not IsDirty
        cmdLast.Enabled = Not IsDirty
        ' OK depends only on validity, not on dirtiness, because OnOK calls OnApply, which saves
        ' only when something changed.
        cmdOK.Enabled = IsDataValid

    End Sub

#Region " Protected Overridable Methods "
    ''' <summary>
    ''' Überschreibbare Methode zur Festlegung der Anwendereingabe
    ''' </summary>                
    Protected Overridable Sub OnCancel()
        ' Abbrechen-Aktion
        If mblnSaved Then
            ' After an earlier Apply the dialog reports OK, while edits made after that Apply are
            ' still rolled back.
            CancelChanges()
            DialogResult = DialogResult.OK
        Else
            CancelChanges()
            DialogResult = DialogResult.Cancel
        End If
        Close()
    End Sub

    ''' <summary>
    ''' Überschreibbare Methode zur Festlegung der Anwendereingabe
    ''' </summary>                
    Protected Overridable Sub OnApply()
        ' Anwenden-Aktion
        If IsDirty Then
            ' Accept first, then flag the save, so OnCancel knows data was already written.
            AcceptChanges()
            mblnSaved = True
        End If

    End Sub

    ''' <summary>
    ''' Überschreibbare Methode zur Festlegung der Anwendereingabe
    ''' </summary>               
    Protected Overridable Sub OnOK()
        ' OK-Aktion
        OnApply()
        ' OK always closes with DialogResult.OK, even when OnApply had nothing to save.
        DialogResult = DialogResult.OK
        Close()
    End Sub
#End Region

#Region " UI Event Handlers "
    ''' <summary>
    ''' Escape also ends here, because the designer makes cmdCancel the form's CancelButton.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        OnCancel()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        OnOK()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        OnApply()
    End Sub

    Private Sub CXDialogForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sending the docked button panel to the back of the z-order makes it the first control
        ' docked, so other docked controls get only the space above it.
        Panel1.SendToBack()
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons, told apart by the sender's identity, and always passes
    ''' 0 as the second argument.
    ''' </summary>
    Private Sub NavigateClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFirst.Click, cmdLast.Click, cmdNext.Click, cmdPrev.Click
        If sender Is cmdFirst Then
            Navigate(CXRecordNavigation.rnFirst, 0)
        ElseIf sender Is cmdPrev Then
            Navigate(CXRecordNavigation.rnPrev, 0)
        ElseIf sender Is cmdNext Then
            Navigate(CXRecordNavigation.rnNext, 0)
        ElseIf sender Is cmdLast Then
            Navigate(CXRecordNavigation.rnLast, 0)
        End If
    End Sub
#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Liefert keinen Toolbarservice 
    ''' </summary>        
    ''' -----------------------------------------------------------------------------
    Public Overrides ReadOnly Property GetToolbarService() As VelreLor.Windows.Forms.IToolbarService
        Get
            ' The dialog offers no toolbar service, so callers get Nothing.
            Return Nothing
        End Get
    End Property

End Class
End Namespace
