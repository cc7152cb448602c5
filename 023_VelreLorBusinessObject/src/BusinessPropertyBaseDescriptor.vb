Imports VelreLor.BusinessObject.CustomAttribute
Imports System.ComponentModel
Imports System.Resources

''' <summary>
''' Wraps another property descriptor, passes all value handling to it, and replaces the category,
''' description and display name with strings from the resource manager that the subclass supplies
''' through StringResourceManager.
''' </summary>
Public MustInherit Class BusinessPropertyBaseDescriptor

    Inherits PropertyDescriptor
    'Fields

    Private basePropertyDescriptor As PropertyDescriptor
    ''' <summary>
    ''' These fields are rewritten on every get and hold only the last result; nothing reads them
    ''' back as a cache.
    ''' </summary>
    Private localizedName As String
    Private localizedCategory As String
    Private localizedDescription As String

    'ResourceManager Property
    Protected MustOverride ReadOnly Property StringResourceManager() As ResourceManager

    'Constructor
    Public Sub New(ByVal basePropertyDescriptor As PropertyDescriptor)
        ' The base constructor copies the wrapped descriptor's name and attributes, and the kept
        ' reference lets every value operation go to the wrapped descriptor.
        MyBase.New(basePropertyDescriptor)
        Me.basePropertyDescriptor = basePropertyDescriptor
    End Sub


    Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
        Return Me.basePropertyDescriptor.CanResetValue(component)
    End Function

    Public Overrides ReadOnly Property ComponentType() As Type
        Get
            Return Me.basePropertyDescriptor.ComponentType
        End Get
    End Property

    Public Overrides ReadOnly Property Category() As String
        Get
            Try
                ' The wrapped descriptor's category text is used as the resource key, so a
                ' category "Data" shows whatever string the resources hold under "Data".
                Dim categoryName As String = CStr(Me.StringResourceManager.GetString(Me.basePropertyDescriptor.Category))
                ' In VB, a missing resource returns Nothing, which equals String.Empty, so both a
                ' missing key and an empty string fall back to the original category.
                If (categoryName <> String.Empty) Then
                    Me.localizedCategory = categoryName
                Else
                    Me.localizedCategory = Me.basePropertyDescriptor.Category
                End If
            Catch
                Return Category
            End Try
            Return Me.localizedCategory
        End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
        Get
            Try
                ' Same lookup as Category, keyed by the wrapped description text, and with the
                ' same fallback when nothing is found.
                Dim categoryName As String = CStr(Me.StringResourceManager.GetString(Me.basePropertyDescriptor.Description))
                If (categoryName <> String.Empty) Then
                    Me.localizedDescription = categoryName
                Else
                    Me.localizedDescription = Me.basePropertyDescriptor.Description
                End If
            Catch
                Return Description
            End Try

            Return Me.localizedDescription
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayName() As String
        Get
            'Initializes Local Variables
            Dim attribute As Attribute
            Dim key As String = String.Empty
            'Searches through attributes for Localizable PropertyAttributes
            'and extracts ResourceKey for use in the ResourceManagerStrings Lookup

            For Each attribute In Me.basePropertyDescriptor.Attributes
                ' Uses an exact type match, so a subclass of BusinessPropertyAttribute is not
                ' picked up, and the first match stops the search.
                If (attribute.GetType.Equals(GetType(BusinessPropertyAttribute))) Then
                    key = CType(attribute, BusinessPropertyAttribute).DisplayName

                    Exit For
                End If
            Next

            ' With no matching attribute, or an empty DisplayName in it, the resource manager is
            ' never asked and the wrapped name is returned.
            If key.Length = 0 Then
                Return Me.basePropertyDescriptor.DisplayName
            End If

            'Loads the Localized Name of the Property
            Dim labelKey As String = CStr(Me.StringResourceManager.GetString(key))
            ' A missing or empty resource string falls back to the wrapped display name, just as
            ' Category does.
            If (labelKey <> String.Empty) Then
                Me.localizedName = labelKey
            Else
                Me.localizedName = Me.basePropertyDescriptor.DisplayName
            End If

            Return Me.localizedName
        End Get
    End Property

    Public Overrides Function GetValue(ByVal component As Object) As Object
        ' Reads always go to the wrapped descriptor, so type conversion and the actual property
        ' access happen there.
        Return Me.basePropertyDescriptor.GetValue(component)
    End Function

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return Me.basePropertyDescriptor.IsReadOnly
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return Me.basePropertyDescriptor.Name
        End Get
    End Property

    Public Overrides ReadOnly Property PropertyType() As Type
        Get
            Return Me.basePropertyDescriptor.PropertyType
        End Get
    End Property

    Public Overrides Sub ResetValue(ByVal component As Object)
        Me.basePropertyDescriptor.ResetValue(component)
    End Sub

    Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
        Return Me.basePropertyDescriptor.ShouldSerializeValue(component)
    End Function

    Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
        ' Any exception from the wrapped setter is passed on, so the grid gets the error and the
        ' property keeps whatever value the wrapped descriptor left.
        Try
            Me.basePropertyDescriptor.SetValue(component, value)
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Handlers are registered on the wrapped descriptor, so they fire for changes that go through
    ''' it.
    ''' </summary>
    Public Overrides Sub AddValueChanged(ByVal component As Object, ByVal handler As System.EventHandler)
        Me.basePropertyDescriptor.AddValueChanged(component, handler)
    End Sub

    Public Overrides Sub RemoveValueChanged(ByVal component As Object, ByVal handler As System.EventHandler)
        Me.basePropertyDescriptor.RemoveValueChanged(component, handler)
    End Sub
End Class
