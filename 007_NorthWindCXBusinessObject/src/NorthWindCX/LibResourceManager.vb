Option Explicit On
Option Infer Off
Imports NorthWindCX.BusinessObject
Imports VelreLor
Imports System.Resources


Namespace Global.NorthWindCX
    Module mGlobal
        ''' <summary>
        ''' Built once for the module and shared by every caller; it reads the
        ''' "NorthWindCX.StringTable" resources from the assembly that holds Lookup.
        ''' </summary>
        Public gResourceManager As New ResourceManager("NorthWindCX.StringTable", GetType(BusinessObject.Lookup).Module.Assembly)
    End Module

    Public Class LibResourceManager
        Public Shared Function GetString(ByVal ResourceName As String) As String
            ' ResourceManager.GetString returns Nothing when the name is not found.
            Return mGlobal.gResourceManager.GetString(ResourceName)

        End Function
    End Class
End Namespace
