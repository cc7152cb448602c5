Option Strict On
Option Explicit On

Imports System
Imports System.Windows.Forms
Imports System.ComponentModel

Imports VelreLor.UserInterface.Layout11
Imports VelreLor.BusinessObject11
Imports VelreLor.BusinessObject11.Rules
Imports NorthWind.NorthWindBO
Imports Janus.Windows

Partial Public Class frmCustomer
    Inherits frmCustomerBase__

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "VelreLor methods for the different Areas and Controls"

    ''' <summary>
    ''' Delegates cancelling to the base form first, then shows IsDirty in a message box.
    ''' </summary>
    Public Overrides Sub CancelChanges()

        MyBase.CancelChanges()

        ' Runs after the base call so the value shown is the state after cancelling; the Boolean
        ' appears as True or False.
        MsgBox(IsDirty)
    End Sub
#End Region

End Class
