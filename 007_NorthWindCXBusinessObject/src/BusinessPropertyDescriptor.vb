Imports System.ComponentModel
Imports VelreLor.BusinessObject

''' <summary>
''' Wraps a property descriptor so that property metadata uses the same shared resource manager as
''' CategoryBase_.
''' </summary>
Public Class BusinessPropertyDescriptor
	Inherits BusinessPropertyBaseDescriptor
	Public Sub New(ByVal oProp As PropertyDescriptor)
		MyBase.New(oProp)
	End Sub
	Protected Overrides ReadOnly Property StringResourceManager() As Resources.ResourceManager
		Get
			Return NorthWindCX.mGlobal.gResourceManager
		End Get
	End Property
End Class
