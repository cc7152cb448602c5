Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute

''' <summary>
''' A minimal business object written the way the application's business objects are: a field with
''' its property, a setter that checks rules and marks the object dirty, and rules added in
''' AddBusinessRules from the library's ValidationRulesBase.
''' </summary>
<Serializable(), CXDBTableAttribute(TableName:="Shippers", SelectFromClause:="Shippers ")> Public Class TestShipper
    Inherits BusinessBaseDerived

    <CXPropertyVarAttribute(PropertyName:="CompanyName")> Protected mstrCompanyName As String = ""

    Public Property CompanyName() As String
        Get
            Return mstrCompanyName
        End Get
        Set(ByVal Value As String)
            If Not Object.Equals(mstrCompanyName, Value) Then
                mstrCompanyName = Value
                BrokenRules.CheckRules("CompanyName")
                MarkDirty("CompanyName")
            End If
        End Set
    End Property

    Protected Overrides Sub AddBusinessRules()
        MyBase.AddBusinessRules()
        With BrokenRules
            .SetTargetObject(Me)
            .AddRule(AddressOf ValidationRulesBase.rlFieldRequired, "CompanyName", New CSLA.BrokenRules.RuleArgs("CompanyName"))
            .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "CompanyName", New MaxLengthArgs("CompanyName", 10))
            .CheckRules()
        End With
    End Sub

    Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
        Get
            Return Nothing
        End Get
    End Property

    Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As BusinessPropertyBaseDescriptor
        Return Nothing
    End Function
End Class
