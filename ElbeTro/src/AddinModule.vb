' Declares the COM add-in module that Word, Outlook and Excel load through Add-in Express. The
' Guid and ProgId attributes give the class its COM registration identity, and it inherits the
' add-in base behaviour from ADXAddinModule. Its fields hold the host application event sources,
' the ribbon tabs, groups, buttons, separators and menus, the image lists, and the Outlook forms
' manager. Because each of these is declared WithEvents, any Handles clause in this partial class
' binds to the object currently stored in the field.
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports AddinExpress.OL

<Guid("CD81699D-7736-40D3-B75F-359981E6EFE2"), ProgId("ElbeTro.AddinModule")>
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    'Обязательно для работы конструктора надстроек COM (Add-in Express)
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' There is one event source per host application. With WithEvents, assigning a new object to
    ''' one of these fields detaches Handles handlers from the old object and attaches them to the
    ''' new one.
    ''' </summary>
    Friend WithEvents adxWordEvents As AddinExpress.MSO.ADXWordAppEvents
    Friend WithEvents adxOutlookEvents As AddinExpress.MSO.ADXOutlookAppEvents
    Friend WithEvents adxExcelEvents As AddinExpress.MSO.ADXExcelAppEvents
    ''' <summary>
    ''' Ribbon controls are numbered rather than named, so a button's role can only be told from the
    ''' handler or caption attached to it.
    ''' </summary>
    Friend WithEvents AdxRibbonGroup1 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButton1 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxCliRibbonTab As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonButton4 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton5 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' These image lists are WinForms components that can supply icons, presumably for the ribbon
    ''' controls.
    ''' </summary>
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents AdxRibbonButton3 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton6 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton7 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton8 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator1 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonButton9 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonContextMenu1 As AddinExpress.MSO.ADXRibbonContextMenu
    Friend WithEvents AdxRibbonMenu1 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButton14 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton15 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton13 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton16 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton17 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton18 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator2 As AddinExpress.MSO.ADXRibbonSeparator
    ''' <summary>
    ''' The forms manager and its collection item belong to Outlook only and are typed from
    ''' AddinExpress.OL, not AddinExpress.MSO.
    ''' </summary>
    Friend WithEvents AdxOlFormsManager1 As AddinExpress.OL.ADXOlFormsManager
    Friend WithEvents AdxOlFormsCollectionItem1 As AddinExpress.OL.ADXOlFormsCollectionItem
    ''' <summary>
    ''' This is a second ribbon tab alongside AdxCliRibbonTab, so the add-in can place controls on
    ''' two separate tabs.
    ''' </summary>
    Friend WithEvents AdxRibbonTab1 As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonGroup3 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButton19 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton20 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton21 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton22 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator3 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonButton24 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton25 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton26 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton27 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton28 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator4 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonButton29 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton30 As AddinExpress.MSO.ADXRibbonButton

#Region "Outlook"
    ''' <summary>
    ''' These are Outlook interop references kept as instance fields rather than locals. They live
    ''' as long as the module, and each COM object stays referenced until the field is overwritten
    ''' or cleared.
    ''' </summary>
    Private taskItem As Microsoft.Office.Interop.Outlook.TaskItem
    Private taskItems As Microsoft.Office.Interop.Outlook.Items
    Private appointmentItems As Microsoft.Office.Interop.Outlook.Items
    Private appointmentItem As Microsoft.Office.Interop.Outlook.AppointmentItem
#End Region

End Class
