Partial Public Class rptOrderDetailSN
   Inherits XtraReportDerived

   ''' <summary>
   ''' The designer's container constructor chains here through MyClass.New before registering
   ''' itself.
   ''' </summary>
   Public Sub New()
      ' The base report must exist before InitializeComponent adds bands and stylesheet entries.
      MyBase.New()
      InitializeComponent()
   End Sub

End Class
