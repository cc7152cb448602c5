Option Strict Off

Imports System.Drawing
Imports VelreLor.UserInterface

''' <summary>
''' A navigation bar item definition with a category. Items that are not custom take their caption
''' and icon from the object layout with the same key, while custom items use their own resource
''' names.
''' </summary>
<Serializable()> _
Public Class CXSWItem
    Implements ICloneable
    'local variable(s) to hold property value(s)

    Private mstrCategory As String
    Private mstrCategoryImage As String
    Private mblnLargeCategoryImage As Boolean
    Private mstrItemKey As String
    Private mstrItemCaption As String
    Private mstrItemImage As String
    Private mblnIsCustom As Boolean
    ''' <summary>
    ''' The owning collection; all lookups go through Parent.Parent, which is its layout file.
    ''' </summary>
    Private mobjParent As CXSWItems

    Public Function Equals(ByVal objFld As CXSWItem) As Boolean
        ' ItemKey values are compared ignoring case; objFld must not be Nothing.
        Equals = (String.Compare(ItemKey, objFld.ItemKey, True) = 0)
    End Function

    ''' <summary>
    ''' Private, so items are created only through NewSWItem and CXSWItems.Add.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Friend Shared Function NewSWItem() As CXSWItem
        NewSWItem = New CXSWItem
    End Function

    Friend Property Parent() As CXSWItems
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXSWItems)
            mobjParent = Value
        End Set
    End Property

    Public Property IsCustom() As Boolean
        Get
            IsCustom = mblnIsCustom
        End Get
        Set(ByVal Value As Boolean)
            mblnIsCustom = Value
        End Set
    End Property

    Public Property ItemKey() As String
        Get
            ItemKey = mstrItemKey
        End Get
        Set(ByVal Value As String)
            mstrItemKey = Value
        End Set
    End Property

    'ItemCaption
    Friend Property ItemCaption() As String
        Get
            ItemCaption = mstrItemCaption
        End Get
        Set(ByVal Value As String)
            mstrItemCaption = Value
        End Set
    End Property

    'ItemCaptiontext
    Public ReadOnly Property ItemCaptionText() As String
        Get
            ' Custom items resolve their own ItemCaption resource. Other items take the caption of
            ' the object layout whose key equals ItemKey, so ItemKey must name an existing entry.
            ' No exception is caught here, so a missing parent or entry throws to the caller.
            If IsCustom Then
                ItemCaptionText = Parent.Parent.ApplicationManager.LoadResString(ItemCaption)
            Else
                ItemCaptionText = Parent.Parent.CXObjectLays(ItemKey).ColCaptionText
            End If

        End Get
    End Property

    'ItemImage
    Friend Property ItemImage() As String
        Get
            ItemImage = mstrItemImage
        End Get
        Set(ByVal Value As String)
            mstrItemImage = Value
        End Set
    End Property

    'ItemImageObject
    Public ReadOnly Property ItemImageObject() As Image
        Get
            Dim imgTemp As Image
            Try
                ' Unlike ItemCaptionText, failures are caught here and give Nothing.
                imgTemp = Parent.Parent.ApplicationManager.LoadResBMP(ItemImage)
            Catch
                imgTemp = Nothing
            End Try

            ItemImageObject = imgTemp
        End Get
    End Property

    'ItemImageUrl
    Public ReadOnly Property ItemImageUrl() As String
        Get
            ' Custom items return the stored ItemImage name as it is; other items ask the layout
            ' file for the icon of the matching object layout.
            If IsCustom Then
                ItemImageUrl = ItemImage
            Else
                ItemImageUrl = Parent.Parent.GetObjectIcon(Parent.Parent.CXObjectLays.Item(ItemKey))
            End If
        End Get
    End Property

    'category
    Friend Property Category() As String
        Get
            Category = mstrCategory
        End Get
        Set(ByVal Value As String)
            mstrCategory = Value
        End Set
    End Property

    'categorytext
    Public ReadOnly Property CategoryText() As String
        Get
            Dim strTemp As String

            ' No Try here: a missing parent or a failed resource lookup propagates out of this
            ' property.
            strTemp = Parent.Parent.ApplicationManager.LoadResString(Category)

            CategoryText = strTemp
        End Get
    End Property

    'categoryImage
    Public Property LargeCategoryImage() As Boolean
        Get
            ' Only stored; nothing in this class reads it.
            LargeCategoryImage = mblnLargeCategoryImage
        End Get
        Set(ByVal Value As Boolean)
            mblnLargeCategoryImage = Value
        End Set
    End Property

    'categoryimage
    Friend Property CategoryImage() As String
        Get
            CategoryImage = mstrCategoryImage
        End Get
        Set(ByVal Value As String)
            mstrCategoryImage = Value
        End Set
    End Property

    'categoryimagetext
    Public ReadOnly Property CategoryImageObject() As Image
        Get
            Dim imgTemp As Image
            Try
                imgTemp = Parent.Parent.ApplicationManager.LoadResBMP(CategoryImage)
            Catch
                imgTemp = Nothing
            End Try

            CategoryImageObject = imgTemp
        End Get
    End Property
    'categoryimagetext
    Public ReadOnly Property CategoryImageUrl() As String
        Get
            ' Returns the raw resource name, while CategoryImageObject loads the bitmap itself.
            CategoryImageUrl = CategoryImage
        End Get
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Deep copy through serialization that includes the parent collection and its layout file.
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
