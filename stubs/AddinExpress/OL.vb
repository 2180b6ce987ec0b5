' Stand-in for Add-in Express's Outlook forms (AddinExpress.OL), written for this project: a forms
' manager holding collection items, each naming a form class that is made on first request and
' kept. The form is a plain Windows Forms form, shown by the host if it wants. Not Add-in Express.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace AddinExpress.OL

    ''' <summary>
    ''' Adding an item to a manager's collection sets the item's Manager. GetCurrentForm then finds
    ''' FormClassName by reflection in the owner module's assembly, or in the calling assembly when
    ''' there is no owner. It links the new form to its item and manager, and builds a new one only
    ''' after the old one is disposed. The layout, caching and region properties are stored, but
    ''' nothing here reads them.
    ''' </summary>
    Public Enum ADXOlVisualStyle
        OutlookBlue = 0
    End Enum

    Public Enum ADXOlCachingStrategy
        None = 0
        OneInstanceForAllFolders = 1
        OneInstanceForAllFoldersAndItems = 2
    End Enum

    Public Enum ADXRegionState
        Normal = 1
        Minimized = 2
        Hidden = 3
    End Enum

    <Flags>
    Public Enum ADXOlExplorerAllowedDropRegions
        None = 0
        DockRight = 32
    End Enum

    <Flags>
    Public Enum ADXOlExplorerItemTypes
        olMailItem = 1
    End Enum

    Public Enum ADXOlExplorerLayout
        Unknown = 0
        DockRight = 8
    End Enum

    ''' <summary>A pane form Add-in Express would embed in an Outlook window.</summary>
    Public Class ADXOlForm
        Inherits Form

        Public Property FormsManager As ADXOlFormsManager
        Public Property Item As ADXOlFormsCollectionItem

        Public ReadOnly Property OutlookAppObj As Object
            Get
                If FormsManager Is Nothing OrElse FormsManager.Owner Is Nothing Then Return Nothing
                Return FormsManager.Owner.HostApplication
            End Get
        End Property
    End Class

    Public Class ADXOlFormsManager
        Inherits Component

        Public ReadOnly Property Items As New ADXOlFormsCollection(Me)
        Public Property VisualStyle As ADXOlVisualStyle
        Public Property Owner As AddinExpress.MSO.ADXAddinModule

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub SetOwner(owner As AddinExpress.MSO.ADXAddinModule)
            Me.Owner = owner
        End Sub
    End Class

    Public Class ADXOlFormsCollection
        Inherits List(Of ADXOlFormsCollectionItem)
        Private ReadOnly manager As ADXOlFormsManager

        Friend Sub New(manager As ADXOlFormsManager)
            Me.manager = manager
        End Sub

        Public Overloads Sub Add(item As ADXOlFormsCollectionItem)
            item.Manager = manager
            MyBase.Add(item)
        End Sub
    End Class

    Public Class ADXOlFormsCollectionItem
        Inherits Component

        Private form As ADXOlForm

        Public Property FormClassName As String = ""
        Public Property AlwaysShowHeader As Boolean
        Public Property Cached As ADXOlCachingStrategy
        Public Property DefaultRegionState As ADXRegionState
        Public Property ExplorerAllowedDropRegions As ADXOlExplorerAllowedDropRegions
        Public Property ExplorerItemTypes As ADXOlExplorerItemTypes
        Public Property ExplorerLayout As ADXOlExplorerLayout
        Public Property IsDragDropAllowed As Boolean
        Public Property RestoreFromMinimizedState As Boolean
        Public Property UseOfficeThemeForBackground As Boolean
        Public Property Manager As ADXOlFormsManager

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>The form of FormClassName (looked up in the owner module's assembly), made once.</summary>
        Public Function GetCurrentForm() As ADXOlForm
            If form Is Nothing OrElse form.IsDisposed Then
                Dim asm As Reflection.Assembly = If(Manager IsNot Nothing AndAlso Manager.Owner IsNot Nothing, Manager.Owner.GetType().Assembly, Reflection.Assembly.GetCallingAssembly())
                Dim t As Type = asm.GetType(FormClassName, True)
                form = CType(Activator.CreateInstance(t), ADXOlForm)
                form.FormsManager = Manager
                form.Item = Me
            End If
            Return form
        End Function
    End Class

End Namespace
