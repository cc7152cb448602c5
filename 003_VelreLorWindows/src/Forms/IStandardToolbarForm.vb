Namespace Forms
    ''' <summary>
    ''' This is a Flags enum, so values combine bitwise: faHasChildForms Or faListForm gives 6. No
    ''' member is defined for 0.
    ''' </summary>
    <Flags()> _
    Public Enum CXFormAttributes
        faHasChildForms = 2
        faListForm = 4
    End Enum
    Public Interface IStandardToolbarForm
        Sub Custom(ByVal cmdArgs As Object)
        ReadOnly Property FormAttributes() As CXFormAttributes
    End Interface
End Namespace
