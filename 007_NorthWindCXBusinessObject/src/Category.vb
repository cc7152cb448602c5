''' <summary> Implements Category business object. </summary>
<Serializable()> _
Public Class Category
	Inherits CategoryBase_

	#Region " Business Methods "

	''' <summary>
	''' The constructor is protected, so callers obtain instances through the shared factories
	''' such as NewCategory and Fetch rather than New.
	''' </summary>
	Protected sub New()
		MyBase.New()
		'Intentionally left blank (see Categories collection class for more about business object creation).
	End Sub
	#End Region 
End Class
