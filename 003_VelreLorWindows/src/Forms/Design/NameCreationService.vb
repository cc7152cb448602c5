Option Strict Off

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization

Namespace Forms.Design
    Friend Class NameCreationService : Implements INameCreationService
    ''' <summary>
    ''' Appends a counter to the type name and tries 1, 2, 3 and so on until the container holds no
    ''' component with that name; with Button1 and Button2 present it returns Button3, and the bare
    ''' type name is never returned.
    ''' </summary>
    Public Function CreateName(ByVal container As IContainer, ByVal dataType As Type) As String Implements INameCreationService.CreateName
        Dim ix As Integer = 0
        Dim strName As String = dataType.Name
        Do
            ix = ix + 1
            If container.Components.Item(strName & ix.ToString) Is Nothing Then Exit Do
        Loop
        CreateName = strName & ix.ToString
    End Function
    Public Function IsValidName(ByVal name As String) As Boolean Implements INameCreationService.IsValidName
        ' A valid name is non-empty, begins with a letter and contains only letters and digits, so
        ' "Grid_1" and "1Grid" are both rejected.
        If name Is Nothing OrElse name.Length = 0 Then Return False
        ' Check that the first character is a letter.
        If Not Char.IsLetter(name, 0) Then Return False
        If name.StartsWith("_") Then Return False
        ' Check that all characters are letters or digits.
        Dim ix As Integer
        For ix = 0 To name.Length - 1 Step 1
            If Not Char.IsLetterOrDigit(name, ix) Then Return False
        Next
        Return True
    End Function
    Public Sub ValidateName(ByVal name As String) Implements INameCreationService.ValidateName
        ' Applies the same rules as IsValidName and reports failure as an ArgumentException that
        ' carries the rejected name.
        If Not IsValidName(name) Then Throw New ArgumentException("Invalid name: " & name)
    End Sub
End Class
End Namespace
