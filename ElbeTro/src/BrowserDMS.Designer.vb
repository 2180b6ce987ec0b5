<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BrowserDMS
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BrowserDMS))
        Me.WebView1 = New Microsoft.Toolkit.Forms.UI.Controls.WebViewCompatible()
        If st.HasNewBrowser() Then
            Me.WebView2 = New Microsoft.Toolkit.Forms.UI.Controls.WebView()
            CType(Me.WebView2, System.ComponentModel.ISupportInitialize).BeginInit()
        End If
        Me.SuspendLayout()
        '
        'WebView1
        '
        Me.WebView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView1.Location = New System.Drawing.Point(0, 0)
        Me.WebView1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebView1.Name = "WebView1"
        Me.WebView1.Size = New System.Drawing.Size(784, 561)
        Me.WebView1.TabIndex = 0
        If st.HasNewBrowser() Then
            '
            'WebView2
            '
            Me.WebView2.Dock = System.Windows.Forms.DockStyle.Fill
            Me.WebView2.IsPrivateNetworkClientServerCapabilityEnabled = True
            Me.WebView2.IsScriptNotifyAllowed = True
            Me.WebView2.Location = New System.Drawing.Point(0, 0)
            Me.WebView2.MinimumSize = New System.Drawing.Size(20, 20)
            Me.WebView2.Name = "WebView2"
            Me.WebView2.Size = New System.Drawing.Size(784, 561)
            Me.WebView2.TabIndex = 0
        End If
        '
        'BrowserDMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.WebView1)
        If st.HasNewBrowser() Then
            Me.Controls.Add(Me.WebView2)
        End If
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(5, 5)
        Me.Name = "BrowserDMS"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DMS"
        Me.TopMost = True
        If st.HasNewBrowser() Then
            CType(Me.WebView2, System.ComponentModel.ISupportInitialize).EndInit()
        End If
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebView1 As Microsoft.Toolkit.Forms.UI.Controls.WebViewCompatible
    Friend WithEvents WebView2 As Microsoft.Toolkit.Forms.UI.Controls.WebView
End Class
