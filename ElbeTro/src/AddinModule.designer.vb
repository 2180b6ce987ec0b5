Partial Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.adxWordEvents = New AddinExpress.MSO.ADXWordAppEvents(Me.components)
        Me.adxOutlookEvents = New AddinExpress.MSO.ADXOutlookAppEvents(Me.components)
        Me.adxExcelEvents = New AddinExpress.MSO.ADXExcelAppEvents(Me.components)
        Me.AdxRibbonGroup1 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButton3 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxRibbonButton6 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton7 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton8 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton9 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator1 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton18 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton5 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton13 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton16 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator2 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton1 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton4 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxCliRibbonTab = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxRibbonContextMenu1 = New AddinExpress.MSO.ADXRibbonContextMenu(Me.components)
        Me.AdxRibbonMenu1 = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.AdxRibbonButton14 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton15 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton17 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxOlFormsManager1 = New AddinExpress.OL.ADXOlFormsManager(Me.components)
        Me.AdxOlFormsCollectionItem1 = New AddinExpress.OL.ADXOlFormsCollectionItem(Me.components)
        Me.AdxRibbonTab1 = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroup3 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButton19 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton20 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton21 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton22 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator3 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton24 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton25 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton26 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton27 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton28 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator4 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton29 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton30 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        '
        'adxOutlookEvents
        '
        Me.adxOutlookEvents.HandleEvents = New AddinExpress.MSO.ADXOutlookAppEvents.HandledOutlookEvents(False, False)
        '
        'AdxRibbonGroup1
        '
        Me.AdxRibbonGroup1.Caption = "ElbeTro"
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton3)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton6)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton7)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton8)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton9)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonSeparator1)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton2)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton18)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton5)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton13)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton16)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonSeparator2)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton1)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton30)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton4)
        Me.AdxRibbonGroup1.Id = "adxRibbonGroup_ec75e2c6006d4ae8a24798fc54ab4cf8"
        Me.AdxRibbonGroup1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup1.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton3
        '
        Me.AdxRibbonButton3.Caption = "CLI New"
        Me.AdxRibbonButton3.Id = "adxRibbonButton_10c807bb1da94799a6ce70ed843748e0"
        Me.AdxRibbonButton3.Image = 21
        Me.AdxRibbonButton3.ImageList = Me.ImageList2
        Me.AdxRibbonButton3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton3.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton3.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "document_delete.png")
        Me.ImageList2.Images.SetKeyName(1, "document_find.png")
        Me.ImageList2.Images.SetKeyName(2, "document_ok.png")
        Me.ImageList2.Images.SetKeyName(3, "document_refresh.png")
        Me.ImageList2.Images.SetKeyName(4, "document_time.png")
        Me.ImageList2.Images.SetKeyName(5, "documents_exchange.png")
        Me.ImageList2.Images.SetKeyName(6, "documents_gear.png")
        Me.ImageList2.Images.SetKeyName(7, "documents_preferences.png")
        Me.ImageList2.Images.SetKeyName(8, "mail_exchange.png")
        Me.ImageList2.Images.SetKeyName(9, "mail_forward.png")
        Me.ImageList2.Images.SetKeyName(10, "mail_new.png")
        Me.ImageList2.Images.SetKeyName(11, "paperclip_add.png")
        Me.ImageList2.Images.SetKeyName(12, "businessman_add.png")
        Me.ImageList2.Images.SetKeyName(13, "floppy_disk_ok.png")
        Me.ImageList2.Images.SetKeyName(14, "businessman_view.png")
        Me.ImageList2.Images.SetKeyName(15, "cabinet.png")
        Me.ImageList2.Images.SetKeyName(16, "appointment_1.png")
        Me.ImageList2.Images.SetKeyName(17, "bookme_1.png")
        Me.ImageList2.Images.SetKeyName(18, "dms_1.png")
        Me.ImageList2.Images.SetKeyName(19, "dmsattach_1.png")
        Me.ImageList2.Images.SetKeyName(20, "forward_1.png")
        Me.ImageList2.Images.SetKeyName(21, "new_1.png")
        Me.ImageList2.Images.SetKeyName(22, "reply_1.png")
        Me.ImageList2.Images.SetKeyName(23, "reply_all_1.png")
        Me.ImageList2.Images.SetKeyName(24, "send_1.png")
        Me.ImageList2.Images.SetKeyName(25, "settings_1.png")
        Me.ImageList2.Images.SetKeyName(26, "storeme_1.png")
        Me.ImageList2.Images.SetKeyName(27, "favicon.png")
        Me.ImageList2.Images.SetKeyName(28, "dms_2.png")
        Me.ImageList2.Images.SetKeyName(29, "sender_add.png")
        Me.ImageList2.Images.SetKeyName(30, "sender_search.png")
        Me.ImageList2.Images.SetKeyName(31, "delete_1.png")
        '
        'AdxRibbonButton6
        '
        Me.AdxRibbonButton6.Caption = "CLI Reply"
        Me.AdxRibbonButton6.Id = "adxRibbonButton_df3e6c7d66064572a1703e37eb11852f"
        Me.AdxRibbonButton6.Image = 22
        Me.AdxRibbonButton6.ImageList = Me.ImageList2
        Me.AdxRibbonButton6.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton6.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton6.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton7
        '
        Me.AdxRibbonButton7.Caption = "CLI Reply All"
        Me.AdxRibbonButton7.Id = "adxRibbonButton_dc40fbeec8dd43f3b07f7385a8f4b9a7"
        Me.AdxRibbonButton7.Image = 23
        Me.AdxRibbonButton7.ImageList = Me.ImageList2
        Me.AdxRibbonButton7.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton7.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton7.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton8
        '
        Me.AdxRibbonButton8.Caption = "CLI Forward"
        Me.AdxRibbonButton8.Id = "adxRibbonButton_143d31d6c82a4d93a94702c48b87c879"
        Me.AdxRibbonButton8.Image = 20
        Me.AdxRibbonButton8.ImageList = Me.ImageList2
        Me.AdxRibbonButton8.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton8.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton8.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton9
        '
        Me.AdxRibbonButton9.Caption = "DMS Attach"
        Me.AdxRibbonButton9.Id = "adxRibbonButton_362f37cd086c42e190e483769640b7b8"
        Me.AdxRibbonButton9.Image = 19
        Me.AdxRibbonButton9.ImageList = Me.ImageList2
        Me.AdxRibbonButton9.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton9.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton9.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonSeparator1
        '
        Me.AdxRibbonSeparator1.Id = "adxRibbonSeparator_716c31593b8c49f4b2eae6df15437a69"
        Me.AdxRibbonSeparator1.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton2
        '
        Me.AdxRibbonButton2.Caption = "BookMe"
        Me.AdxRibbonButton2.Id = "adxRibbonButton_a21471ffd1b044cc8af789418f0cc6fa"
        Me.AdxRibbonButton2.Image = 17
        Me.AdxRibbonButton2.ImageList = Me.ImageList2
        Me.AdxRibbonButton2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton2.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton2.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton18
        '
        Me.AdxRibbonButton18.Caption = "StoreMe (DMS)"
        Me.AdxRibbonButton18.Id = "adxRibbonButton_b24d0534cb0c4a889c66e19ee63fa722"
        Me.AdxRibbonButton18.Image = 26
        Me.AdxRibbonButton18.ImageList = Me.ImageList2
        Me.AdxRibbonButton18.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton18.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton18.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton5
        '
        Me.AdxRibbonButton5.Caption = "DMS"
        Me.AdxRibbonButton5.Id = "adxRibbonButton_53ec009ef2664bf8a2d17219c19188c8"
        Me.AdxRibbonButton5.Image = 28
        Me.AdxRibbonButton5.ImageList = Me.ImageList2
        Me.AdxRibbonButton5.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton5.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton5.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton13
        '
        Me.AdxRibbonButton13.Caption = "Afzender toevoegen"
        Me.AdxRibbonButton13.Id = "adxRibbonButton_b41764c29f9441dea675f7e3cd25febf"
        Me.AdxRibbonButton13.Image = 29
        Me.AdxRibbonButton13.ImageList = Me.ImageList2
        Me.AdxRibbonButton13.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton13.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton13.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton16
        '
        Me.AdxRibbonButton16.Caption = "Afzender zoeken"
        Me.AdxRibbonButton16.Id = "adxRibbonButton_4b8009e886e344ecb5f897a0261dc47e"
        Me.AdxRibbonButton16.Image = 30
        Me.AdxRibbonButton16.ImageList = Me.ImageList2
        Me.AdxRibbonButton16.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton16.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton16.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonSeparator2
        '
        Me.AdxRibbonSeparator2.Id = "adxRibbonSeparator_581a908fd2d9434b9841bd56fe57af6e"
        Me.AdxRibbonSeparator2.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton1
        '
        Me.AdxRibbonButton1.Caption = "Settings"
        Me.AdxRibbonButton1.Id = "adxRibbonButton_1470fc3ebae8491d90f326c225eb30d8"
        Me.AdxRibbonButton1.Image = 25
        Me.AdxRibbonButton1.ImageList = Me.ImageList2
        Me.AdxRibbonButton1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton1.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton1.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton30
        '
        Me.AdxRibbonButton30.Caption = "Task log"
        Me.AdxRibbonButton30.Id = "adxRibbonButton_5d0f3a9c2e7b4c1f8a6d4e2b9c7f1a03"
        Me.AdxRibbonButton30.Image = 4
        Me.AdxRibbonButton30.ImageList = Me.ImageList2
        Me.AdxRibbonButton30.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton30.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton30.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton4
        '
        Me.AdxRibbonButton4.Caption = "Document Sluiten"
        Me.AdxRibbonButton4.Id = "adxRibbonButton_887607c07fab498892dd38e97964b8a7"
        Me.AdxRibbonButton4.Image = 31
        Me.AdxRibbonButton4.ImageList = Me.ImageList2
        Me.AdxRibbonButton4.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton4.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton4.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxCliRibbonTab
        '
        Me.AdxCliRibbonTab.Caption = "GARRETEC ElbeTro"
        Me.AdxCliRibbonTab.Controls.Add(Me.AdxRibbonGroup1)
        Me.AdxCliRibbonTab.Id = "adxRibbonTab_981fa54c8ac54ea19ceb6fcadea4b687"
        Me.AdxCliRibbonTab.Ribbons = CType(1574403, AddinExpress.MSO.ADXRibbons)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "document_delete.png")
        Me.ImageList1.Images.SetKeyName(1, "document_find.png")
        Me.ImageList1.Images.SetKeyName(2, "document_ok.png")
        Me.ImageList1.Images.SetKeyName(3, "document_refresh.png")
        Me.ImageList1.Images.SetKeyName(4, "document_time.png")
        Me.ImageList1.Images.SetKeyName(5, "documents_exchange.png")
        Me.ImageList1.Images.SetKeyName(6, "documents_gear.png")
        Me.ImageList1.Images.SetKeyName(7, "documents_preferences.png")
        Me.ImageList1.Images.SetKeyName(8, "mail_exchange.png")
        Me.ImageList1.Images.SetKeyName(9, "mail_forward.png")
        Me.ImageList1.Images.SetKeyName(10, "mail_new.png")
        Me.ImageList1.Images.SetKeyName(11, "favicon.ico")
        Me.ImageList1.Images.SetKeyName(12, "businessman_add.png")
        Me.ImageList1.Images.SetKeyName(13, "floppy_disk_ok.png")
        Me.ImageList1.Images.SetKeyName(14, "businessman_view.png")
        Me.ImageList1.Images.SetKeyName(15, "cabinet.png")
        '
        'AdxRibbonContextMenu1
        '
        Me.AdxRibbonContextMenu1.ContextMenuNames.AddRange(New String() {"Outlook.Explorer.ContextMenuCalendarView", "Outlook.Explorer.ContextMenuCalendarItem", "Outlook.Explorer.ContextMenuMailItem", "Outlook.Explorer.ContextMenuTaskItem", "Outlook.Explorer.ContextMenuMultipleItems"})
        Me.AdxRibbonContextMenu1.Controls.Add(Me.AdxRibbonMenu1)
        Me.AdxRibbonContextMenu1.Ribbons = CType(16777232, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenu1
        '
        Me.AdxRibbonMenu1.Caption = "GARRETEC ElbeTro"
        Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton14)
        Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton15)
        Me.AdxRibbonMenu1.Controls.Add(Me.AdxRibbonButton17)
        Me.AdxRibbonMenu1.Id = "adxRibbonMenu_133eb748a8a14cc794b1aacdd6dfc452"
        Me.AdxRibbonMenu1.Image = 27
        Me.AdxRibbonMenu1.ImageList = Me.ImageList2
        Me.AdxRibbonMenu1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu1.Ribbons = CType(16777361, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton14
        '
        Me.AdxRibbonButton14.Caption = "Appointment (Joblogger)"
        Me.AdxRibbonButton14.Id = "adxRibbonButton_6ac3d1b2787148ae875045344a950d93"
        Me.AdxRibbonButton14.Image = 16
        Me.AdxRibbonButton14.ImageList = Me.ImageList2
        Me.AdxRibbonButton14.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton14.Ribbons = CType(16777232, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton15
        '
        Me.AdxRibbonButton15.Caption = "BookMe (Joblogger)"
        Me.AdxRibbonButton15.Id = "adxRibbonButton_ea11b349bca6486797af55ce62c1d184"
        Me.AdxRibbonButton15.Image = 17
        Me.AdxRibbonButton15.ImageList = Me.ImageList2
        Me.AdxRibbonButton15.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton15.Ribbons = CType(16777217, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton17
        '
        Me.AdxRibbonButton17.Caption = "StoreMe (DMS)"
        Me.AdxRibbonButton17.Id = "adxRibbonButton_08e20e4421884d9696dbb7756543797b"
        Me.AdxRibbonButton17.Image = 26
        Me.AdxRibbonButton17.ImageList = Me.ImageList2
        Me.AdxRibbonButton17.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton17.Ribbons = CType(16777361, AddinExpress.MSO.ADXRibbons)
        '
        'AdxOlFormsManager1
        '
        Me.AdxOlFormsManager1.Items.Add(Me.AdxOlFormsCollectionItem1)
        Me.AdxOlFormsManager1.VisualStyle = CType(0, AddinExpress.OL.ADXOlVisualStyle)
        Me.AdxOlFormsManager1.SetOwner(Me)
        '
        'AdxOlFormsCollectionItem1
        '
        Me.AdxOlFormsCollectionItem1.AlwaysShowHeader = True
        Me.AdxOlFormsCollectionItem1.Cached = CType(2, AddinExpress.OL.ADXOlCachingStrategy)
        Me.AdxOlFormsCollectionItem1.DefaultRegionState = CType(3, AddinExpress.OL.ADXRegionState)
        Me.AdxOlFormsCollectionItem1.ExplorerAllowedDropRegions = CType(32, AddinExpress.OL.ADXOlExplorerAllowedDropRegions)
        Me.AdxOlFormsCollectionItem1.ExplorerItemTypes = CType(1, AddinExpress.OL.ADXOlExplorerItemTypes)
        Me.AdxOlFormsCollectionItem1.ExplorerLayout = CType(8, AddinExpress.OL.ADXOlExplorerLayout)
        Me.AdxOlFormsCollectionItem1.FormClassName = "ElbeTro.GarretecDMS"
        Me.AdxOlFormsCollectionItem1.IsDragDropAllowed = True
        Me.AdxOlFormsCollectionItem1.RestoreFromMinimizedState = True
        Me.AdxOlFormsCollectionItem1.UseOfficeThemeForBackground = False
        '
        'AdxRibbonTab1
        '
        Me.AdxRibbonTab1.Caption = "GARRETEC ElbeTro"
        Me.AdxRibbonTab1.Controls.Add(Me.AdxRibbonGroup3)
        Me.AdxRibbonTab1.Id = "adxRibbonTab_981fa54c8ac54ea19ceb6fcadea4b687"
        Me.AdxRibbonTab1.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroup3
        '
        Me.AdxRibbonGroup3.Caption = "ElbeTro"
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton19)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton20)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton21)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton22)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonSeparator3)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton24)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton25)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton26)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton27)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton28)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonSeparator4)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton29)
        Me.AdxRibbonGroup3.Id = "adxRibbonGroup_ec75e2c6006d4ae8a24798fc54ab4cf8"
        Me.AdxRibbonGroup3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup3.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton19
        '
        Me.AdxRibbonButton19.Caption = "CLI New"
        Me.AdxRibbonButton19.Id = "adxRibbonButton_10c807bb1da94799a6ce70ed843748e0"
        Me.AdxRibbonButton19.Image = 21
        Me.AdxRibbonButton19.ImageList = Me.ImageList2
        Me.AdxRibbonButton19.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton19.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton19.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton20
        '
        Me.AdxRibbonButton20.Caption = "CLI Reply"
        Me.AdxRibbonButton20.Id = "adxRibbonButton_df3e6c7d66064572a1703e37eb11852f"
        Me.AdxRibbonButton20.Image = 22
        Me.AdxRibbonButton20.ImageList = Me.ImageList2
        Me.AdxRibbonButton20.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton20.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton20.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton21
        '
        Me.AdxRibbonButton21.Caption = "CLI Reply All"
        Me.AdxRibbonButton21.Id = "adxRibbonButton_dc40fbeec8dd43f3b07f7385a8f4b9a7"
        Me.AdxRibbonButton21.Image = 23
        Me.AdxRibbonButton21.ImageList = Me.ImageList2
        Me.AdxRibbonButton21.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton21.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton21.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton22
        '
        Me.AdxRibbonButton22.Caption = "CLI Forward"
        Me.AdxRibbonButton22.Id = "adxRibbonButton_143d31d6c82a4d93a94702c48b87c879"
        Me.AdxRibbonButton22.Image = 20
        Me.AdxRibbonButton22.ImageList = Me.ImageList2
        Me.AdxRibbonButton22.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton22.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton22.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonSeparator3
        '
        Me.AdxRibbonSeparator3.Id = "adxRibbonSeparator_716c31593b8c49f4b2eae6df15437a69"
        Me.AdxRibbonSeparator3.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton24
        '
        Me.AdxRibbonButton24.Caption = "BookMe"
        Me.AdxRibbonButton24.Id = "adxRibbonButton_a21471ffd1b044cc8af789418f0cc6fa"
        Me.AdxRibbonButton24.Image = 17
        Me.AdxRibbonButton24.ImageList = Me.ImageList2
        Me.AdxRibbonButton24.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton24.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton24.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton25
        '
        Me.AdxRibbonButton25.Caption = "StoreMe (DMS)"
        Me.AdxRibbonButton25.Id = "adxRibbonButton_b24d0534cb0c4a889c66e19ee63fa722"
        Me.AdxRibbonButton25.Image = 26
        Me.AdxRibbonButton25.ImageList = Me.ImageList2
        Me.AdxRibbonButton25.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton25.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton25.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton26
        '
        Me.AdxRibbonButton26.Caption = "DMS"
        Me.AdxRibbonButton26.Id = "adxRibbonButton_53ec009ef2664bf8a2d17219c19188c8"
        Me.AdxRibbonButton26.Image = 28
        Me.AdxRibbonButton26.ImageList = Me.ImageList2
        Me.AdxRibbonButton26.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton26.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton26.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton27
        '
        Me.AdxRibbonButton27.Caption = "Afzender toevoegen"
        Me.AdxRibbonButton27.Id = "adxRibbonButton_b41764c29f9441dea675f7e3cd25febf"
        Me.AdxRibbonButton27.Image = 29
        Me.AdxRibbonButton27.ImageList = Me.ImageList2
        Me.AdxRibbonButton27.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton27.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton27.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonButton28
        '
        Me.AdxRibbonButton28.Caption = "Afzender zoeken"
        Me.AdxRibbonButton28.Id = "adxRibbonButton_4b8009e886e344ecb5f897a0261dc47e"
        Me.AdxRibbonButton28.Image = 30
        Me.AdxRibbonButton28.ImageList = Me.ImageList2
        Me.AdxRibbonButton28.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton28.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton28.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonSeparator4
        '
        Me.AdxRibbonSeparator4.Id = "adxRibbonSeparator_581a908fd2d9434b9841bd56fe57af6e"
        Me.AdxRibbonSeparator4.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton29
        '
        Me.AdxRibbonButton29.Caption = "Settings"
        Me.AdxRibbonButton29.Id = "adxRibbonButton_1470fc3ebae8491d90f326c225eb30d8"
        Me.AdxRibbonButton29.Image = 25
        Me.AdxRibbonButton29.ImageList = Me.ImageList2
        Me.AdxRibbonButton29.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton29.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton29.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AddinModule
        '
        Me.AddinName = "ElbeTro"
        Me.HandleShortcuts = True
        Me.Images = Me.ImageList2
        Me.RegisterForAllUsers = True
        Me.SupportedApps = CType(7, AddinExpress.MSO.ADXOfficeHostApp)

    End Sub

End Class
