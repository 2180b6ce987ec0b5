<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GarretecDMS
    Inherits AddinExpress.OL.ADXOlForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.WebView1 = New Microsoft.Toolkit.Forms.UI.Controls.WebViewCompatible()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'WebView1
        '
        Me.WebView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView1.Location = New System.Drawing.Point(0, 0)
        Me.WebView1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebView1.Name = "WebView1"
        Me.WebView1.Size = New System.Drawing.Size(300, 600)
        Me.WebView1.TabIndex = 0
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(300, 40)
        Me.lblInfo.Text = "ElbeTro is disabled (see Settings)."
        Me.lblInfo.Visible = False
        '
        'GarretecDMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 600)
        Me.Controls.Add(Me.WebView1)
        Me.Controls.Add(Me.lblInfo)
        Me.Name = "GarretecDMS"
        Me.Text = "DMS"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WebView1 As Microsoft.Toolkit.Forms.UI.Controls.WebViewCompatible
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
