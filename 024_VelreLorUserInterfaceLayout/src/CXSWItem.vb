Option Strict On
Option Explicit On

Imports System.Drawing

''' <summary>
''' A start-menu entry. Its caption, category text and images are resolved through its collection's
''' layout file (Parent.Parent), so those properties work only after CXSWItems.Add has attached it.
''' </summary>
<Serializable()> _
Public Class CXSWItem

    Implements ICloneable

    Private mstrCategory As String
    Private mstrCategoryImage As String
    Private mblnLargeCategoryImage As Boolean
    Private mstrItemKey As String
    Private mstrItemCaption As String
    Private mstrItemImage As String
    Private mblnIsCustom As Boolean
    ''' <summary>
    ''' Set by CXSWItems.Add. Every resolving property below goes through it.
    ''' </summary>
    Private mobjParent As CXSWItems

    ''' <summary>
    ''' Two entries are equal when their ItemKey values match ignoring case, e.g. "Orders" and
    ''' "ORDERS". CXSWItems.Contains relies on this.
    ''' </summary>
    Public Overloads Function Equals(ByVal objFld As CXSWItem) As Boolean

        Return String.Compare(ItemKey, objFld.ItemKey, True) = 0

    End Function

    ''' <summary>
    ''' Private, so entries come only from NewSWItem, which CXSWItems.Add calls before it sets
    ''' Parent.
    ''' </summary>
    Private Sub New()

    End Sub

    Friend Shared Function NewSWItem() As CXSWItem
        Return New CXSWItem
    End Function

    Friend Property Parent() As CXSWItems
        Get
            Return mobjParent
        End Get
        Set(ByVal Value As CXSWItems)
            mobjParent = Value
        End Set
    End Property

    Public Property IsCustom() As Boolean
        Get
            Return mblnIsCustom
        End Get
        Set(ByVal Value As Boolean)
            mblnIsCustom = Value
        End Set
    End Property

    Public Property ItemKey() As String
        Get
            Return mstrItemKey
        End Get
        Set(ByVal Value As String)
            mstrItemKey = Value
        End Set
    End Property

    Friend Property ItemCaption() As String
        Get
            Return mstrItemCaption
        End Get
        Set(ByVal Value As String)
            mstrItemCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' Custom entries treat ItemCaption as a resource key. Other entries use ItemKey as the Name of
    ''' a CXObjectLay in the layout file and borrow its ColCaptionText. There is no Try here, so an
    ''' unknown key or an unset parent chain surfaces as an exception, not an empty string.
    ''' </summary>
    Public ReadOnly Property ItemCaptionText() As String
        Get
            If (IsCustom) Then
                Return Parent.Parent.ApplicationManager.LoadResString(ItemCaption)
            Else
                Return Parent.Parent.CXObjectLays(ItemKey).ColCaptionText
            End If
        End Get
    End Property

    Friend Property ItemImage() As String
        Get
            Return mstrItemImage
        End Get
        Set(ByVal Value As String)
            mstrItemImage = Value
        End Set
    End Property

    ''' <summary>
    ''' Any exception from loading, including an unset Parent, is swallowed and yields Nothing.
    ''' </summary>
    Public ReadOnly Property ItemImageObject() As Image
        Get
            Try
                Return Parent.Parent.ApplicationManager.LoadResBMP(ItemImage)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Custom entries return the stored image name unchanged. Other entries ask the layout file for
    ''' the icon of the CXObjectLay whose Name is ItemKey.
    ''' </summary>
    Public ReadOnly Property ItemImageUrl() As String
        Get
            If (IsCustom) Then
                Return ItemImage
            Else
                Return Parent.Parent.GetObjectIcon(Parent.Parent.CXObjectLays(ItemKey))
            End If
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
    ''' Category is a resource key. Unlike CategoryImageObject, this getter has no Try, so load
    ''' failures propagate.
    ''' </summary>
    Public ReadOnly Property CategoryText() As String
        Get
            Return Parent.Parent.ApplicationManager.LoadResString(Category)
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

    Friend Property CategoryImage() As String
        Get
            Return mstrCategoryImage
        End Get
        Set(ByVal Value As String)
            mstrCategoryImage = Value
        End Set
    End Property

    Public ReadOnly Property CategoryImageObject() As Image
        Get
            Try
                Return Parent.Parent.ApplicationManager.LoadResBMP(CategoryImage)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored name for custom and non-custom entries alike, unlike ItemImageUrl.
    ''' </summary>
    Public ReadOnly Property CategoryImageUrl() As String
        Get
            Return CategoryImage
        End Get
    End Property


#Region "ICloneable Members"

    ''' <summary>
    ''' Cloning is handed to HelpFunctions.CloneIt with this instance.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function

#End Region


End Class
