Imports System.Reflection

''' <summary>
''' Derived business objects call RunLookup from their own lookup members, each pairing a read-only
''' property that supplies SQL text with a field that caches the resulting DataSet for that
''' instance.
''' </summary>
<Serializable()> _
Public Class LookupBase

    ''' <summary>
    ''' Refresh, set, or read a lookup list stored in a private variable.
    ''' </summary>
    '''<remarks>
    '''	This function can cache a lookup list of dataset type in a private variable "_xxxLookup"
    ''' where "xxx" is a string passed in by the caller "SQLClausePropertyName". To save trips to
    ''' the database, this function expects a SQL clause in a ReadOnly property whose Name can be
    ''' accessed as "item" in caller's method "GetItems". This SQL clause returns the lookup values
    ''' when the server data portal uses the CommandType.Text property. For example, if a CommandType
    ''' does not return result with parameters the caller can set it to CommandType.StoredProcedure.
    '''	Depending on the intCallType value, the function resets the value of the private variable
    ''' by running the SQL clause or simply returns the value of private variable with no trip to
    ''' the database at all. For example, when intCallType=ccCacheOnly then the latter case applies.
    ''' You can confirm this process by Tracing "ThisClassName.GetItems" and "SQLToDataSet", from
    ''' which your SQL clause is run by calling the function.
    '''	</remarks>
    ''' <param name="SQLClausePropertyName">A name of a ReadOnly property which makes a SQL clause that returns the lookup values</param>
    ''' <param name="intCallType">This parameter controls how value is set in the member variable when a ReadOnly property in BO class is called</param>
    ''' <see cref="WebControls.CXDropDownList.Items"></see>
    ''' <see cref="VelreLor.Utility.DatabaseHelper.SQLToDataSet"></see>
    ''' <example> The following example fills the items of CXDropDownList with options returned from a 
    ''' method in a Business Object named, "VelreLor.BusinessObject.Titulaar"
    ''' <code language="Vb.Net" title="CXDropDownList that is populated by run Titulaar.GetItems (sub)"> 
    ''' Private Sub CXDropDownList1_GetItems(ByVal Sender As WebControls.CXDropDownList) Handles CXDropDownList1.GetItems
    '''     With CType(Sender, WebControls.CXDropDownList)
    '''         .DataValueField = "Titulaar.Nummer"
    '''         .DataTextField = "Titulaar.Omschrijving"
    '''         .DataMember = "Titulaar"
    '''         .DataSource = Titulaar.GetItems
    '''         Dim NacTitnla As String
    '''         NacTitnla = NacTitnla.GetItems.Tables("Nactitnla").Rows(0).Item("NacitNla")
    '''         DirectCast(.Items.FindByValue(NacTitnla), Web.UI.WebControls.ListItem).Selected = True
    '''     End With
    '''End Sub
    ''' </code>
    ''' </example>
    Protected Function RunLookup(ByVal SQLClausePropertyName As String, ByVal intCallType As CXLookupCallTypeConstants, ByVal CommandType As CommandType, ByVal prmValues() As Object) As DataSet

        ' pi supplies the SQL text or procedure name as its value; fi, found from that property
        ' through DBFunctions.PropertyToField, is the field that holds the cached DataSet, so
        ' every case below reads and writes the cache through fi on Me.
        Dim pi As PropertyInfo = DBFunctions.GetProperty(Me.GetType, SQLClausePropertyName)
        Dim fi As FieldInfo = DBFunctions.PropertyToField(pi, Me)

        Select Case intCallType

            ' No SQL runs; the result is whatever is cached, which is Nothing if no earlier call
            ' loaded it.
            Case CXLookupCallTypeConstants.ccCacheOnly
                'Do nothing

            Case CXLookupCallTypeConstants.ccCache
                ' The first call loads and stores the DataSet; later calls reuse it until a reset,
                ' so prmValues passed on those later calls have no effect while the cache is
                ' filled.
                If fi.GetValue(Me) Is Nothing Then
                    fi.SetValue(Me, DatabaseHelper.SQLToDataSetWithAutoParameters(CType(pi.GetValue(Me, Nothing), String), CommandType, prmValues))
                End If

            ' Always reruns the query with the current prmValues and replaces the cached DataSet.
            Case CXLookupCallTypeConstants.ccReset
                fi.SetValue(Me, DatabaseHelper.SQLToDataSetWithAutoParameters(CType(pi.GetValue(Me, Nothing), String), CommandType, prmValues))

            Case CXLookupCallTypeConstants.ccResetOnly
                ' Refreshes only an existing cache; when the cache is empty nothing is loaded and
                ' Nothing is returned, so this refreshes data after changes without forcing a
                ' first load.
                If Not fi.GetValue(Me) Is Nothing Then
                    fi.SetValue(Me, DatabaseHelper.SQLToDataSetWithAutoParameters(CType(pi.GetValue(Me, Nothing), String), CommandType, prmValues))
                End If

        End Select
        ' Reads back through fi, so every case returns the cached DataSet; a field holding a value
        ' of another type would make this cast throw.
        Return CType(fi.GetValue(Me), DataSet)

    End Function

    ''' <summary>
    ''' A utility function that builds a static table with two columns: Key and Value
    ''' </summary>
    ''' <param name="strTableName">string to be used as a name of DataTable</param>
    ''' <param name="strDataType">DataType to be set to Key column</param>
    ''' <returns>A DataTable with column Name, Key, and Value</returns>
    ''' <remarks>The column Value's data type is String</remarks>
    Protected Function BuildStaticTable(ByVal strTableName As String, ByVal strDataType As String) As DataTable
        ' Builds only the schema and callers add the rows, e.g. BuildStaticTable("Status",
        ' "System.Int32") gives a table named Status with an Int32 Key column and a String Value
        ' column.
        Dim dtTable As New DataTable, dtCol As DataColumn

        Try
            dtCol = New DataColumn
            With dtCol
                .AllowDBNull = False
                ' Key is unique and non-null, so adding a second row with Key 1 raises a
                ' constraint exception, while Value may repeat but may not be null.
                .Unique = True
                .ColumnName = "Key"
                ' Type.GetType needs a type name it can resolve, such as "System.Int32", and
                ' returns Nothing for a name it cannot resolve.
                .DataType = System.Type.GetType(strDataType)
            End With
            dtTable.Columns.Add(dtCol)
            dtCol = New DataColumn
            With dtCol
                .AllowDBNull = False
                .ColumnName = "Value"
                .DataType = System.Type.GetType("System.String")
            End With
            dtTable.Columns.Add(dtCol)
            dtTable.TableName = strTableName
        Catch ex As Exception
            ' Any failure while defining the columns is reported with this fixed message only.
            Throw New CXAppException("Create a data table failed")
        End Try

        Return dtTable
	 End Function
End Class
