Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace Forms.Design
  ''' <summary>
  ''' Transaction that reports its end to the host by calling OnTransactionClosing and then
  ''' OnTransactionClosed, with False on cancel and True on commit.
  ''' </summary>
  Friend Class MegaDesignerTransaction
    Inherits DesignerTransaction

    Private _Host As VelreLor.Windows.Forms.Design.DesignerHost = Nothing

    Public Sub New(ByVal Host As VelreLor.Windows.Forms.Design.DesignerHost)
      MyBase.New()
      _Host = Host
    End Sub

    Public Sub New(ByVal Host As VelreLor.Windows.Forms.Design.DesignerHost, ByVal Description As String)
      MyBase.New(Description)
      _Host = Host
    End Sub

    Protected Overrides Sub OnCancel()
      _Host.OnTransactionClosing(False)
      _Host.OnTransactionClosed(False)
    End Sub

    Protected Overrides Sub OnCommit()
      _Host.OnTransactionClosing(True)
      _Host.OnTransactionClosed(True)
    End Sub

  End Class

  ''' <summary>
  ''' Serves as both the extender provider registry and the list service over one ArrayList, so
  ''' providers added here are exactly those returned by GetExtenderProviders.
  ''' </summary>
  Friend Class ExtenderServices
    Implements IExtenderProviderService
    Implements IExtenderListService

    Private _ExtenderProviders As New ArrayList

    Public Sub RemoveExtenderProvider(ByVal provider As System.ComponentModel.IExtenderProvider) Implements System.ComponentModel.Design.IExtenderProviderService.RemoveExtenderProvider
      _ExtenderProviders.Remove(provider)
    End Sub

    Public Sub AddExtenderProvider(ByVal provider As System.ComponentModel.IExtenderProvider) Implements System.ComponentModel.Design.IExtenderProviderService.AddExtenderProvider
      ' Duplicates are not checked, so adding a provider twice lists it twice; Remove drops only
      ' the first match and ignores a provider that is not present.
      _ExtenderProviders.Add(provider)
    End Sub

    ''' <summary>
    ''' Returns the live list itself, not a copy.
    ''' </summary>
    Public ReadOnly Property ExtenderProviders() As ArrayList
      Get
        Return _ExtenderProviders
      End Get
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function GetExtenderProviders() As System.ComponentModel.IExtenderProvider() Implements System.ComponentModel.Design.IExtenderListService.GetExtenderProviders
      ' With no providers, Count - 1 is -1 and VB creates a zero-length array, so callers get an
      ' empty array rather than Nothing; the result is a fresh copy.
      Dim temp(ExtenderProviders.Count - 1) As IExtenderProvider
      ExtenderProviders.CopyTo(temp, 0)
      Return temp
    End Function
  End Class

End Namespace
