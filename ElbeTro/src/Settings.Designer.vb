<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Settings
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblCiceroUrl = New System.Windows.Forms.Label()
        Me.txtCiceroUrl = New System.Windows.Forms.TextBox()
        Me.lblGarretecUrl = New System.Windows.Forms.Label()
        Me.txtGarretecUrl = New System.Windows.Forms.TextBox()
        Me.lblKey = New System.Windows.Forms.Label()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblTmpFolder = New System.Windows.Forms.Label()
        Me.txtTmpFolder = New System.Windows.Forms.TextBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cboLanguage = New System.Windows.Forms.ComboBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.chkTimer = New System.Windows.Forms.CheckBox()
        Me.chkNormalDotM = New System.Windows.Forms.CheckBox()
        Me.chkAutoBookMe = New System.Windows.Forms.CheckBox()
        Me.chkAutoStoreMe = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCiceroUrl
        '
        Me.lblCiceroUrl.AutoSize = True
        Me.lblCiceroUrl.Location = New System.Drawing.Point(12, 15)
        Me.lblCiceroUrl.Name = "lblCiceroUrl"
        Me.lblCiceroUrl.Text = "ElbeTro web address"
        '
        'txtCiceroUrl
        '
        Me.txtCiceroUrl.Location = New System.Drawing.Point(160, 12)
        Me.txtCiceroUrl.Name = "txtCiceroUrl"
        Me.txtCiceroUrl.Size = New System.Drawing.Size(300, 20)
        '
        'lblGarretecUrl
        '
        Me.lblGarretecUrl.AutoSize = True
        Me.lblGarretecUrl.Location = New System.Drawing.Point(12, 43)
        Me.lblGarretecUrl.Name = "lblGarretecUrl"
        Me.lblGarretecUrl.Text = "GARRETEC web address"
        '
        'txtGarretecUrl
        '
        Me.txtGarretecUrl.Location = New System.Drawing.Point(160, 40)
        Me.txtGarretecUrl.Name = "txtGarretecUrl"
        Me.txtGarretecUrl.Size = New System.Drawing.Size(300, 20)
        '
        'lblKey
        '
        Me.lblKey.AutoSize = True
        Me.lblKey.Location = New System.Drawing.Point(12, 71)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Text = "Web service key"
        '
        'txtKey
        '
        Me.txtKey.Location = New System.Drawing.Point(160, 68)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(300, 20)
        Me.txtKey.UseSystemPasswordChar = True
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(12, 99)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Text = "Username"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(160, 96)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(300, 20)
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(12, 127)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(160, 124)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(300, 20)
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblTmpFolder
        '
        Me.lblTmpFolder.AutoSize = True
        Me.lblTmpFolder.Location = New System.Drawing.Point(12, 155)
        Me.lblTmpFolder.Name = "lblTmpFolder"
        Me.lblTmpFolder.Text = "Temporary folder"
        '
        'txtTmpFolder
        '
        Me.txtTmpFolder.Location = New System.Drawing.Point(160, 152)
        Me.txtTmpFolder.Name = "txtTmpFolder"
        Me.txtTmpFolder.Size = New System.Drawing.Size(300, 20)
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(12, 183)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Text = "Language"
        '
        'cboLanguage
        '
        Me.cboLanguage.Location = New System.Drawing.Point(160, 180)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(300, 20)
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Items.AddRange(New Object() {"Nederlands", "English", "English (5)"})
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Location = New System.Drawing.Point(160, 208)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Text = "ElbeTro enabled"
        '
        'chkTimer
        '
        Me.chkTimer.AutoSize = True
        Me.chkTimer.Location = New System.Drawing.Point(160, 232)
        Me.chkTimer.Name = "chkTimer"
        Me.chkTimer.Text = "Timer enabled"
        '
        'chkNormalDotM
        '
        Me.chkNormalDotM.AutoSize = True
        Me.chkNormalDotM.Location = New System.Drawing.Point(160, 256)
        Me.chkNormalDotM.Name = "chkNormalDotM"
        Me.chkNormalDotM.Text = "Allow changes to Normal.dotm"
        '
        'chkAutoBookMe
        '
        Me.chkAutoBookMe.AutoSize = True
        Me.chkAutoBookMe.Location = New System.Drawing.Point(160, 280)
        Me.chkAutoBookMe.Name = "chkAutoBookMe"
        Me.chkAutoBookMe.Text = "Automatic BookMe"
        '
        'chkAutoStoreMe
        '
        Me.chkAutoStoreMe.AutoSize = True
        Me.chkAutoStoreMe.Location = New System.Drawing.Point(160, 304)
        Me.chkAutoStoreMe.Name = "chkAutoStoreMe"
        Me.chkAutoStoreMe.Text = "Automatic StoreMe"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(304, 336)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(385, 336)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.Text = "Cancel"
        '
        'Settings
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(476, 371)
        Me.Controls.Add(Me.lblCiceroUrl)
        Me.Controls.Add(Me.txtCiceroUrl)
        Me.Controls.Add(Me.lblGarretecUrl)
        Me.Controls.Add(Me.txtGarretecUrl)
        Me.Controls.Add(Me.lblKey)
        Me.Controls.Add(Me.txtKey)
        Me.Controls.Add(Me.lblUsername)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblTmpFolder)
        Me.Controls.Add(Me.txtTmpFolder)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.cboLanguage)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.chkTimer)
        Me.Controls.Add(Me.chkNormalDotM)
        Me.Controls.Add(Me.chkAutoBookMe)
        Me.Controls.Add(Me.chkAutoStoreMe)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.Text = "ElbeTro Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCiceroUrl As System.Windows.Forms.Label
    Friend WithEvents txtCiceroUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblGarretecUrl As System.Windows.Forms.Label
    Friend WithEvents txtGarretecUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblTmpFolder As System.Windows.Forms.Label
    Friend WithEvents txtTmpFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimer As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormalDotM As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoBookMe As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoStoreMe As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
