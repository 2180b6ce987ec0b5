Option Compare Text

''' <summary>
''' The add-in's settings window (Settings button). It edits the keys of the settings file that
''' the add-in reads through GetRegSetting and stores them with SetRegSetting; the web service key
''' and the user name are stored through EncryptValue, as the add-in decrypts them. appType tells
''' which host opened it (1 Word, 2 Outlook, 3 Excel, 0 unknown) and so which automatic actions
''' are shown.
''' </summary>
Public Class Settings

    Public appType As Integer = 0
    Dim st As New standard

    Private Sub Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtCiceroUrl.Text = st.GetRegSetting("CICEROWebUrl", "")
        txtGarretecUrl.Text = st.GetRegSetting("GARRETECWebUrl", "")
        If st.GetRegSetting("Username", "") <> "" Then txtUsername.Text = st.DecryptValue(st.GetRegSetting("Username", ""), False)
        txtTmpFolder.Text = st.GetRegSetting("TMPFolder", "")
        Dim lang As Integer = 0
        Integer.TryParse(st.GetRegSetting("Language", ""), lang)
        cboLanguage.SelectedIndex = If(lang >= 0 And lang <= 2, lang, 0)
        chkEnabled.Checked = CBool(st.GetRegSetting("isEnabled", ""))
        chkTimer.Checked = CBool(st.GetRegSetting("TimerEnabled", ""))
        chkNormalDotM.Checked = CBool(st.GetRegSetting("ChangeNormalDotM", ""))
        ' Word keeps its own automatic BookMe/StoreMe switches; Outlook uses the plain keys.
        chkAutoBookMe.Checked = CBool(st.GetRegSetting(AutoKey("AutoBookMe"), ""))
        chkAutoStoreMe.Checked = CBool(st.GetRegSetting(AutoKey("AutoStoreMe"), ""))
        chkAutoBookMe.Visible = (appType = 1 Or appType = 2)
        chkAutoStoreMe.Visible = chkAutoBookMe.Visible
        chkNormalDotM.Visible = (appType = 1 Or appType = 0)
    End Sub

    Private Function AutoKey(key As String) As String
        Return If(appType = 1, key & "Word", key)
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        st.SetRegSetting("CICEROWebUrl", txtCiceroUrl.Text.Trim().TrimEnd("/"c))
        st.SetRegSetting("GARRETECWebUrl", txtGarretecUrl.Text.Trim().TrimEnd("/"c))
        st.SetRegSetting("Username", st.EncryptValue(txtUsername.Text.Trim(), False))
        ' An empty key or password field keeps what is stored.
        If txtKey.Text <> "" Then st.SetRegSetting("WebServiceKey", st.EncryptValue(txtKey.Text.Trim(), False))
        If txtPassword.Text <> "" Then st.SetRegSetting("Password", txtPassword.Text)
        st.SetRegSetting("TMPFolder", txtTmpFolder.Text.Trim().TrimEnd("\"c))
        st.SetRegSetting("Language", CStr(Math.Max(cboLanguage.SelectedIndex, 0)))
        st.SetRegSetting("isEnabled", CStr(chkEnabled.Checked))
        st.SetRegSetting("TimerEnabled", CStr(chkTimer.Checked))
        If chkNormalDotM.Visible Then st.SetRegSetting("ChangeNormalDotM", CStr(chkNormalDotM.Checked))
        If chkAutoBookMe.Visible Then
            st.SetRegSetting(AutoKey("AutoBookMe"), CStr(chkAutoBookMe.Checked))
            st.SetRegSetting(AutoKey("AutoStoreMe"), CStr(chkAutoStoreMe.Checked))
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
