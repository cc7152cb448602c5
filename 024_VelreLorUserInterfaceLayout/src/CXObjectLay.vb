Option Strict On
Option Explicit On

Imports System
Imports System.Drawing

Imports VelreLor.BusinessObject
''' <summary>
''' Layout settings for one business object. Captions and category keys are resolved through the
''' layout file, style names are looked up in its FormatStyles, and the object owns sub-collections
''' for sorting, grouping, column lists, columns and column sets.
''' </summary>
<Serializable()> _
Public Class CXObjectLay
    Implements ICloneable

    ''' <summary>
    ''' Name is the key for CXObjectLays lookups and for CXSWItem.ItemKey.
    ''' </summary>
    Private mstrObjectName As String
    ''' <summary>
    ''' Caption, Category and ColCaption hold resource keys. The matching ...Text properties load
    ''' the strings.
    ''' </summary>
    Private mstrObjectCaption As String
    Private mstrCategory As String
    Private mstrCollectionCaption As String

    ''' <summary>
    ''' The four format fields hold style names looked up in the layout file's FormatStyles. An
    ''' empty or unset name means no style.
    ''' </summary>
    Private mstrHeaderFormat As String
    Private mstrHeaderFormat2 As String
    Private mstrFormat As String
    Private mstrReadOnlyFormat As String
    Private mstrPreviewCol As String
    ''' <summary>
    ''' The constructor sets these: alternating colors on, SystemColors.Window for odd rows and
    ''' SystemColors.Info for even rows.
    ''' </summary>
    Private mblnUseOddEvenColor As Boolean
    Private mobjOddColor As Color
    Private mobjEvenColor As Color
    Private mblnShowInSwitchboard As Boolean
    Private mblnGroupBoxVisible As Boolean

    Private mblnListViewReadOnly As Boolean
    Private mintChildGridEditMode As UITypeEnum
    ''' <summary>
    ''' Holds any object the caller chooses. Nothing in this class reads it.
    ''' </summary>
    Private mvntTagVariant As Object
    Private mvarUIType As UITypeEnum
    Private mintDetailFormType As CXDetailFormTypeEnum
    Private mintStartupMode As CXStartupMode
    Private mblnIncludeChild As Boolean
    Private mblnIncludeGrandChild As Boolean
    Private mstrCategoryImage As String
    Private mblnLargeCategoryImage As Boolean


    Private mlngSearchFieldWidth As Integer
    Private mlngSearchFieldHeight As Integer
    Private mlngColumnSetRowCount As Integer
    Private mblnHideColumnsWhenGrouped As Boolean


    ''' <summary>
    ''' Created with the instance, so RelatedLookupNames does not start as Nothing.
    ''' </summary>
    Private mcolRelatedLookups As New NameValueList
    ''' <summary>
    ''' Each initializer passes Me, so every sub-collection's Parent is this layout. SortFields and
    ''' Groups are two separate CXSortFields instances. Field initializers run before the
    ''' constructor body.
    ''' </summary>
    Private mcolSortFields As CXSortFields = CXSortFields.NewSorts(Me)
    Private mcolGroups As CXSortFields = CXSortFields.NewSorts(Me)
    Private mcolCXColumnLists As CXColumnLists = CXColumnLists.NewColumnLists(Me)
    Private mcolProperties As CXFields = CXFields.NewFields(Me)
    Private mcolColumnSets As CXColumnSets = CXColumnSets.NewColumnSets(Me)
    Private mobjParent As CXObjectLays

    Public Property HideColumnsWhenGrouped() As Boolean
        Get
            Return mblnHideColumnsWhenGrouped
        End Get
        Set(ByVal Value As Boolean)
            mblnHideColumnsWhenGrouped = Value
        End Set
    End Property


    Public Property ColumnSetRowCount() As Integer
        Get
            Return mlngColumnSetRowCount
        End Get
        Set(ByVal Value As Integer)
            mlngColumnSetRowCount = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the given collection unchanged and does not reset its Parent. The other
    ''' collection properties below do the same.
    ''' </summary>
    Public Property ColumnSets() As CXColumnSets
        Get
            Return mcolColumnSets
        End Get
        Set(ByVal Value As CXColumnSets)
            mcolColumnSets = Value
        End Set
    End Property

    Public Property SearchFieldWidth() As Integer
        Get
            Return mlngSearchFieldWidth
        End Get
        Set(ByVal Value As Integer)
            mlngSearchFieldWidth = Value
        End Set
    End Property

    Public Property SearchFieldHeight() As Integer
        Get
            Return mlngSearchFieldHeight
        End Get
        Set(ByVal Value As Integer)
            mlngSearchFieldHeight = Value
        End Set
    End Property

    Public Property ChildGridEditMode() As UITypeEnum
        Get
            Return mintChildGridEditMode
        End Get
        Set(ByVal Value As UITypeEnum)
            mintChildGridEditMode = Value
        End Set
    End Property

    Public Property ListViewReadOnly() As Boolean
        Get
            Return mblnListViewReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mblnListViewReadOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' Public read-only view of the Friend CategoryImage name.
    ''' </summary>
    Public ReadOnly Property CategoryImageName() As String
        Get
            Return CategoryImage
        End Get
    End Property

    Friend Property CategoryImage() As String
        Get
            Return mstrCategoryImage
        End Get
        Set(ByVal Value As String)
            mstrCategoryImage = Value
        End Set
    End Property

    ''' <summary>
    ''' Reaches the ApplicationManager through Parent.Parent. Any failure, including a missing
    ''' parent, returns Nothing.
    ''' </summary>
    Public ReadOnly Property CategoryImageObject() As Image
        Get
            Try
                Return Parent.Parent.ApplicationManager.LoadResBMP(CategoryImage)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Public Property LargeCategoryImage() As Boolean
        Get
            Return mblnLargeCategoryImage
        End Get
        Set(ByVal Value As Boolean)
            mblnLargeCategoryImage = Value
        End Set
    End Property

    Public Property RelatedLookupNames() As NameValueList
        Get
            Return mcolRelatedLookups
        End Get
        Set(ByVal Value As NameValueList)
            mcolRelatedLookups = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by CXObjectLays.Add. Every caption, category, image and style lookup depends on it.
    ''' </summary>
    Friend Property Parent() As CXObjectLays
        Get
            Return mobjParent
        End Get
        Set(ByVal Value As CXObjectLays)
            mobjParent = Value
        End Set
    End Property

    Public Property IncludeChild() As Boolean
        Get
            Return mblnIncludeChild
        End Get
        Set(ByVal Value As Boolean)
            mblnIncludeChild = Value
        End Set
    End Property

    Public Property IncludeGrandChild() As Boolean
        Get
            Return mblnIncludeGrandChild
        End Get
        Set(ByVal Value As Boolean)
            mblnIncludeGrandChild = Value
        End Set
    End Property

    Public Property StartupMode() As CXStartupMode
        Get
            Return mintStartupMode
        End Get
        Set(ByVal Value As CXStartupMode)
            mintStartupMode = Value
        End Set
    End Property

    Public Property DetailFormType() As CXDetailFormTypeEnum
        Get
            Return mintDetailFormType
        End Get
        Set(ByVal Value As CXDetailFormTypeEnum)
            mintDetailFormType = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same CXSortFields type as SortFields, but as a separate list.
    ''' </summary>
    Public Property Groups() As CXSortFields
        Get
            Return mcolGroups
        End Get
        Set(ByVal Value As CXSortFields)
            mcolGroups = Value
        End Set
    End Property

    Public Property ColumnLists() As CXColumnLists
        Get
            Return mcolCXColumnLists
        End Get
        Set(ByVal Value As CXColumnLists)
            mcolCXColumnLists = Value
        End Set
    End Property

    Public Property SortFields() As CXSortFields
        Get
            Return mcolSortFields
        End Get
        Set(ByVal Value As CXSortFields)
            mcolSortFields = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrObjectName
        End Get
        Set(ByVal Value As String)
            mstrObjectName = Value
        End Set
    End Property

    Friend Property Caption() As String
        Get
            Return mstrObjectCaption
        End Get
        Set(ByVal Value As String)
            mstrObjectCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads Caption with LoadResStringFromLib. The Try covers the whole chain, so a missing parent
    ''' or an unknown key gives String.Empty.
    ''' </summary>
    Public ReadOnly Property CaptionText() As String
        Get
            Try
                Return Parent.Parent.ApplicationManager.LoadResStringFromLib(Caption)
            Catch
                Return String.Empty
            End Try
        End Get
    End Property

    Friend Property Category() As String
        Get
            Return mstrCategory
        End Get
        Set(ByVal Value As String)
            mstrCategory = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses LoadResString rather than the library variant used for the captions. Any failure gives
    ''' String.Empty.
    ''' </summary>
    Public ReadOnly Property CategoryText() As String
        Get
            Try
                Return Parent.Parent.ApplicationManager.LoadResString(Category)
            Catch
                Return String.Empty
            End Try
        End Get
    End Property

    Public Property ShowInSwitchboard() As Boolean
        Get
            Return mblnShowInSwitchboard
        End Get
        Set(ByVal Value As Boolean)
            mblnShowInSwitchboard = Value
        End Set
    End Property

    Public Property GroupBoxVisible() As Boolean
        Get
            Return mblnGroupBoxVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnGroupBoxVisible = Value
        End Set
    End Property

    Public Property TagVariant() As Object
        Get
            Return mvntTagVariant
        End Get
        Set(ByVal Value As Object)
            mvntTagVariant = Value
        End Set
    End Property

    Friend Property ColCaption() As String
        Get
            Return mstrCollectionCaption
        End Get
        Set(ByVal Value As String)
            mstrCollectionCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' CXSWItem.ItemCaptionText reads this for non-custom entries. Failures give String.Empty.
    ''' </summary>
    Public ReadOnly Property ColCaptionText() As String
        Get
            Try
                Return Parent.Parent.ApplicationManager.LoadResStringFromLib(ColCaption)
            Catch
                Return String.Empty
            End Try
        End Get
    End Property

    Friend Property HeaderFormat() As String
        Get
            Return mstrHeaderFormat
        End Get
        Set(ByVal Value As String)
            mstrHeaderFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' In VB both Nothing and "" compare equal to "", so an unset name returns Nothing without
    ''' touching the parent chain. Otherwise Contains is checked before Item, so an unknown name
    ''' also yields Nothing. HeaderFormat2Style, FormatStyle and ReadOnlyFormatStyle follow the same
    ''' steps with their own names.
    ''' </summary>
    Public ReadOnly Property HeaderFormatStyle() As CXFormatStyle
        Get
            If HeaderFormat = "" Then
                Return Nothing
            Else
                With Parent.Parent.FormatStyles
                    If .Contains(HeaderFormat) Then
                        Return .Item(HeaderFormat)
                    Else
                        Return Nothing
                    End If
                End With
            End If
        End Get
    End Property

    Friend Property HeaderFormat2() As String
        Get
            Return mstrHeaderFormat2
        End Get
        Set(ByVal Value As String)
            mstrHeaderFormat2 = Value
        End Set
    End Property

    Public ReadOnly Property HeaderFormat2Style() As CXFormatStyle
        Get
            If HeaderFormat2 = "" Then
                Return Nothing
            Else
                With Parent.Parent.FormatStyles
                    If .Contains(HeaderFormat2) Then
                        Return .Item(HeaderFormat2)
                    Else
                        Return Nothing
                    End If
                End With
            End If
        End Get
    End Property

    Friend Property FormatName() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal Value As String)
            mstrFormat = Value
        End Set
    End Property

    Public ReadOnly Property FormatStyle() As CXFormatStyle
        Get
            If FormatName = "" Then
                Return Nothing
            Else
                With Parent.Parent.FormatStyles
                    If .Contains(FormatName) Then
                        Return .Item(FormatName)
                    Else
                        Return Nothing
                    End If
                End With
            End If
        End Get
    End Property

    Friend Property ReadOnlyFormat() As String
        Get
            Return mstrReadOnlyFormat
        End Get
        Set(ByVal Value As String)
            mstrReadOnlyFormat = Value
        End Set
    End Property

    Public ReadOnly Property ReadOnlyFormatStyle() As CXFormatStyle
        Get
            If ReadOnlyFormat = "" Then
                Return Nothing
            Else
                With Parent.Parent.FormatStyles
                    If .Contains(ReadOnlyFormat) Then
                        Return .Item(ReadOnlyFormat)
                    Else
                        Return Nothing
                    End If
                End With
            End If
        End Get
    End Property
    Friend Property FormatStyleInternal As CXFormatStyle
    Friend Property HeaderFormatStyleInternal As CXFormatStyle
    Friend Property ReadOnlyFormatStyleInternal As CXFormatStyle
    Public Property UseOddEvenColor() As Boolean
        Get
            Return mblnUseOddEvenColor
        End Get
        Set(ByVal Value As Boolean)
            mblnUseOddEvenColor = Value
        End Set
    End Property

    Public Property OddColor() As Color
        Get
            Return mobjOddColor
        End Get
        Set(ByVal Value As Color)
            mobjOddColor = Value
        End Set
    End Property

    Public Property EvenColor() As Color
        Get
            Return mobjEvenColor
        End Get
        Set(ByVal Value As Color)
            mobjEvenColor = Value
        End Set
    End Property


    Public Property PreviewCol() As String
        Get
            Return mstrPreviewCol
        End Get
        Set(ByVal Value As String)
            mstrPreviewCol = Value
        End Set
    End Property

    Public Property UIType() As UITypeEnum
        Get
            Return mvarUIType
        End Get
        Set(ByVal Value As UITypeEnum)
            mvarUIType = Value
        End Set
    End Property

    Public Property Columns() As CXFields
        Get
            Return mcolProperties
        End Get
        Set(ByVal Value As CXFields)
            mcolProperties = Value
        End Set
    End Property

    ''' <summary>
    ''' Private, so layouts come only from NewObject through CXObjectLays.Add. Fields not set here
    ''' keep their type defaults: False, 0 or Nothing.
    ''' </summary>
    Private Sub New()
        mblnUseOddEvenColor = True
        mobjOddColor = System.Drawing.SystemColors.Window
        mobjEvenColor = System.Drawing.SystemColors.Info
    End Sub

    ''' <summary>
    ''' Compares Name ignoring case. CXObjectLays.Contains(CXObjectLay) relies on this.
    ''' </summary>
    Public Overloads Function Equals(ByVal objFld As CXObjectLay) As Boolean

        Return String.Compare(Name, objFld.Name, True) = 0

    End Function

    Friend Shared Function NewObject() As CXObjectLay
        Return New CXObjectLay
    End Function

    ''' <summary>
    ''' Maps a database column name to a field name. Columns are scanned in order, and FieldName is
    ''' returned from the first CXField whose dbName matches ignoring case, so "CUST_ID" finds a
    ''' field with dbName "cust_id". Returns Nothing when Columns is empty or nothing matches.
    ''' </summary>
    Public Function GetNameByField(ByVal strFieldName As String) As String
        For Each objField As CXField In Me.Columns
            If String.Compare(strFieldName, objField.dbName, True) = 0 Then
                Return objField.FieldName
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same scan as GetNameByField, but it compares against DBNameIncludeTableName. The argument
    ''' must therefore carry the table part in the form that property produces.
    ''' </summary>
    Public Function GetNameByFieldNameIncludeTableName(ByVal strFieldName As String) As String
        For Each objField As CXField In Me.Columns
            If String.Compare(strFieldName, objField.DBNameIncludeTableName, True) = 0 Then
                Return objField.FieldName
            End If
        Next
        Return Nothing
    End Function

#Region "ICloneable Members"

    ''' <summary>
    ''' Cloning is handed to HelpFunctions.CloneIt with this instance.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function

#End Region

End Class
