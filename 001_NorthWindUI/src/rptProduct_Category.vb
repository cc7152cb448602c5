Imports DevExpress.XtraReports.UI
Partial Public Class rptProduct_Category
    Inherits XtraReportDerived

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Chains to the parameterless constructor first, so the bands are built before the
        ' container takes ownership and later disposes this report.
        Me.New()
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()
        '
        ' This call is required by the Component Designer.
        '
        InitializeComponent()
    End Sub
End Class
