<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CiceroTaskLog
    Inherits AddinExpress.OL.ADXOlForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CiceroTaskLog))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Datum = New Infragistics.Win.UltraDataGridView.UltraDateTimeEditorColumn(Me.components)
        Me.Dossier = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bestandsnaam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Action = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Datum, Me.Dossier, Me.Bestandsnaam, Me.Action})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1393, 518)
        Me.DataGridView1.TabIndex = 0
        '
        'Datum
        '
        Me.Datum.DefaultNewRowValue = resources.GetObject("Datum.DefaultNewRowValue")
        Me.Datum.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.Datum.DropDownCalendarAlignment = Infragistics.Win.DropDownListAlignment.Right
        Me.Datum.HeaderText = "Datum"
        Me.Datum.MaskInput = Nothing
        Me.Datum.Name = "Datum"
        Me.Datum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Datum.SpinButtonAlignment = Infragistics.Win.SpinButtonDisplayStyle.None
        '
        'Dossier
        '
        Me.Dossier.HeaderText = "Dossier"
        Me.Dossier.Name = "Dossier"
        Me.Dossier.ReadOnly = True
        '
        'Bestandsnaam
        '
        Me.Bestandsnaam.HeaderText = "Bestandsnaam"
        Me.Bestandsnaam.Name = "Bestandsnaam"
        Me.Bestandsnaam.ReadOnly = True
        '
        'Action
        '
        Me.Action.HeaderText = ""
        Me.Action.Name = "Action"
        Me.Action.Text = "BookMe"
        Me.Action.UseColumnTextForButtonValue = True
        '
        'CiceroTaskLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(1417, 542)
        Me.Controls.Add(Me.DataGridView1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "CiceroTaskLog"
        Me.Text = "CiceroTaskLog"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Datum As Infragistics.Win.UltraDataGridView.UltraDateTimeEditorColumn
    Friend WithEvents Dossier As DataGridViewTextBoxColumn
    Friend WithEvents Bestandsnaam As DataGridViewTextBoxColumn
    Friend WithEvents Action As DataGridViewButtonColumn
End Class
