Imports System.Xml.Serialization

<Serializable()> _
Public Class CXColumnList
	Implements System.ICloneable
	' Private PropertyVariables
	Private mstrName As String
	Private mblnRequired As Boolean
	''' <summary>
	''' Created with each instance; FieldColumns and FieldList enumerate it as column name strings.
	''' </summary>
	Private mcolColumns As New NameValueList

	''' <summary>
	''' Reference to the object that contains this list
	''' </summary>
	Private mobjParent As CXColumnLists
	Friend Property Parent() As CXColumnLists
		Get
			Parent = mobjParent
		End Get
		Set(ByVal Value As CXColumnLists)
			mobjParent = Value
		End Set
	End Property

	Friend Property Columns() As NameValueList
		Get
			Return mcolColumns
		End Get
		Set(ByVal Value As NameValueList)
			mcolColumns = Value
		End Set
	End Property

	''' <summary>
	''' Builds a new CXFields on every read from the column names, bound to the owning CXObjectLay;
	''' a name that CXObjectLay.Columns.Item rejects with an exception becomes a read-only
	''' placeholder field.
	''' </summary>
	Public ReadOnly Property FieldColumns() As CXFields
		Get
			' add field names to the list and correct field caption if
			' caption is different
			Dim colFields As CXFields = CXFields.NewFields(Me.Parent.Parent)
			For Each strFld As String In Me.Columns
				' Skips names that colFields already reports as contained, so a repeated name
				' yields one field.
				If Not colFields.Contains(strFld) Then
					Try
						colFields.Add(Me.Parent.Parent.Columns.Item(strFld))
					Catch
						' For example, an unknown column 'Total' gets FieldName and FieldCaption
						' 'Total' and is read-only.
						Dim fldThis As CXField = CXField.NewField
						fldThis.FieldName = strFld
						fldThis.FieldCaption = strFld
						fldThis.FieldReadOnly = True
						colFields.Add(fldThis)
					End Try
				End If
			Next strFld
			FieldColumns = colFields
		End Get
	End Property

	Public Property Name() As String
		Get
			Name = mstrName
		End Get
		Set(ByVal Value As String)
			mstrName = Value
		End Set
	End Property

    ''' <summary>
    ''' delimiter defaults to ","
    ''' </summary>
    Public ReadOnly Property FieldList(Optional ByVal strDelimeter As String = ",") As String
        Get
            Dim strFld As String
            Dim strFldList As String
            ' Puts the delimiter only between entries, so 'A','B','C' with '; ' gives 'A; B; C';
            ' an empty list leaves strFldList unassigned, so the result is Nothing.
            For Each strFld In mcolColumns
                If Len(strFldList) > 0 Then
                    strFldList = strFldList & strDelimeter & strFld
                Else
                    strFldList = strFld
                End If
            Next strFld

            FieldList = strFldList
        End Get
    End Property


	Private Sub New()
		' initialisiert neues Objekt (privat von NewColumnList aufgerufen)
	End Sub

	''' <summary>
	''' Name match with case ignored, used by CXColumnLists.Contains(CXColumnList).
	''' </summary>
	Public Function Equals(ByVal obj As CXColumnList) As Boolean
		Return (String.Compare(Me.Name, obj.Name, True) = 0)
	End Function

	Friend Shared Function NewColumnList() As CXColumnList
		' erzeugt und gibt neue ColumnList zurück
		Return New CXColumnList
	End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function
End Class
