' Stand-in for DevExpress.LookAndFeel (UserLookAndFeel, LookAndFeelStyle), DevExpress.Skins
' (SkinManager, SkinContainer, Skin, SkinProductId, TabSkinProperties) and DevExpress.UserSkins (AFT).
' The skin manager keeps the names of the skins the program can pick; a look-and-feel records which
' style and skin a control (or, through UserLookAndFeel.Default, the whole program) uses. Choosing a
' skin changes only that name: nothing is repainted differently.
Imports System.ComponentModel
Imports System.Reflection

Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat = 0
        UltraFlat = 1
        Style3D = 2
        Office2003 = 3
        Skin = 4
    End Enum

    ''' <summary>The style and skin one control uses; by default it follows UserLookAndFeel.Default.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class UserLookAndFeel
        Private Shared ReadOnly _default As New UserLookAndFeel(Nothing) With {.UseDefaultLookAndFeel = False, .Style = LookAndFeelStyle.Skin, .SkinName = "DevExpress Style"}

        ''' <summary>The look-and-feel of the whole program, which every control follows unless told not to.</summary>
        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return _default
            End Get
        End Property

        Private _style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Private _skinName As String = "DevExpress Style"
        Private _useDefault As Boolean = True

        ''' <summary>A look-and-feel for one control (or Nothing for the program's own).</summary>
        Public Sub New(owner As Object)
        End Sub

        Public Property UseDefaultLookAndFeel As Boolean
            Get
                Return _useDefault
            End Get
            Set(value As Boolean)
                If _useDefault = value Then Return
                _useDefault = value
            End Set
        End Property

        ''' <summary>The style in force: this object's own, or the program's when it follows the default.</summary>
        Public Property Style As LookAndFeelStyle
            Get
                Return If(_useDefault AndAlso Me IsNot _default, _default.Style, _style)
            End Get
            Set(value As LookAndFeelStyle)
                _style = value
            End Set
        End Property

        ''' <summary>The skin in force: this object's own, or the program's when it follows the default.</summary>
        Public Property SkinName As String
            Get
                Return If(_useDefault AndAlso Me IsNot _default, _default.SkinName, _skinName)
            End Get
            Set(value As String)
                _skinName = value
            End Set
        End Property

        Public Property SkinMaskColor As Color = Color.Empty
        Public Property SkinMaskColor2 As Color = Color.Empty

        ''' <summary>Switches to the named skin (Style becomes Skin); only the name in force changes.</summary>
        Public Sub SetSkinStyle(skinName As String)
            _style = LookAndFeelStyle.Skin
            _skinName = skinName
            If Me IsNot _default Then _useDefault = False
        End Sub
    End Class

End Namespace

Namespace DevExpress.Skins

    Public Enum SkinProductId
        Common = 0
        Editors = 1
        Bars = 2
        Tab = 3
        Docking = 4
        NavBar = 5
        Grid = 6
        Ribbon = 7
        Charts = 8
        Printing = 9
    End Enum

    ''' <summary>Names of the tab skin's properties.</summary>
    Public NotInheritable Class TabSkinProperties
        Private Sub New()
        End Sub
        Public Const RowIndentNear As String = "RowIndentNear"
    End Class

    ''' <summary>A skin's named values.</summary>
    Public Class SkinProperties
        Inherits Hashtable
        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub
    End Class

    ''' <summary>The part of one skin that serves one product (tabs, bars …).</summary>
    Public Class Skin
        Private ReadOnly _properties As New SkinProperties()

        Friend Sub New(name As String, product As SkinProductId)
            Me.Name = name
            Me.Product = product
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Product As SkinProductId

        Public ReadOnly Property Properties As SkinProperties
            Get
                Return _properties
            End Get
        End Property
    End Class

    ''' <summary>One registered skin, with its per-product parts.</summary>
    Public Class SkinContainer
        Private ReadOnly _skins As New Dictionary(Of SkinProductId, Skin)

        Friend Sub New(skinName As String)
            Me.SkinName = skinName
        End Sub

        Public ReadOnly Property SkinName As String

        Friend Function GetSkin(product As SkinProductId) As Skin
            Dim s As Skin = Nothing
            If Not _skins.TryGetValue(product, s) Then
                s = New Skin(SkinName, product)
                _skins.Add(product, s)
            End If
            Return s
        End Function
    End Class

    Public Class SkinContainerCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, SkinContainer)
        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub
        Protected Overrides Function GetKeyForItem(item As SkinContainer) As String
            Return item.SkinName
        End Function
    End Class

    ''' <summary>Holds the skins the program can choose from.</summary>
    Public Class SkinManager
        ''' <summary>Skins that ship with the suite (declared before Default, which is built from them).</summary>
        Private Shared ReadOnly BuiltInSkins As String() = {
            "DevExpress Style", "The Bezier", "Office 2013", "Office 2010 Blue", "Office 2010 Black",
            "Office 2010 Silver", "Office 2019 Colorful", "Visual Studio 2013 Light", "VS2010"}

        Private Shared ReadOnly _default As New SkinManager()

        Private ReadOnly _skins As New SkinContainerCollection()

        Public Shared ReadOnly Property [Default] As SkinManager
            Get
                Return _default
            End Get
        End Property

        Private Sub New()
            For Each n In BuiltInSkins
                _skins.Add(New SkinContainer(n))
            Next
            ' The program's own skins (DevExpress.UserSkins) are part of this stand-in assembly.
            RegisterAssembly(GetType(SkinManager).Assembly)
        End Sub

        Public ReadOnly Property Skins As SkinContainerCollection
            Get
                Return _skins
            End Get
        End Property

        Friend Function Contains(skinName As String) As Boolean
            Return skinName IsNot Nothing AndAlso _skins.Contains(skinName)
        End Function

        ''' <summary>Adds every skin defined in the assembly: each public class in DevExpress.UserSkins is one skin, named after the class.</summary>
        Public Sub RegisterAssembly(asm As Assembly)
            If asm Is Nothing Then Throw New ArgumentNullException(NameOf(asm))
            For Each t In asm.GetExportedTypes()
                If t.IsClass AndAlso t.Namespace = "DevExpress.UserSkins" AndAlso Not _skins.Contains(t.Name) Then
                    _skins.Add(New SkinContainer(t.Name))
                End If
            Next
        End Sub

        ''' <summary>The named skin's part for one product; Nothing when no such skin is registered.</summary>
        Public Function GetSkin(product As SkinProductId, skinName As String) As Skin
            If Not Contains(skinName) Then Return Nothing
            Return _skins(skinName).GetSkin(product)
        End Function
    End Class

End Namespace

Namespace DevExpress.UserSkins

    ''' <summary>The program's own "AFT" skin.</summary>
    Public Class AFT
    End Class

End Namespace
