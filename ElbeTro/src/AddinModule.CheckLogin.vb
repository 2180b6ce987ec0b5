' Checks the stored login against a remote checkLogin web service, with the address and
' credentials read from registry settings; an "OK" reply may carry a new password, which is saved,
' and any other reply or error is shown to the user.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports Word = Microsoft.Office.Interop.Word
Imports MSHTML
Imports AddinExpress.OL
Imports System
Imports Microsoft.Win32

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Public Sub CheckLogin()

        Try
            Dim objStrings As New selriRia.selriRia
            objStrings.Url = st.GetRegSetting("CICEROWebUrl", "") & "/webservices/selriRia.asmx"
            Dim retString As String

            ' No call is made when no username is stored.
            If st.GetRegSetting("Username", "") <> "" Then

                retString = objStrings.checkLogin(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""))
                ' Option Compare Text makes this test case-insensitive, so "ok" also passes.
                If Left(retString, 2) = "OK" Then
                    'do nothing
                    If Len(retString) > 2 Then
                        ' Substring(3) skips "OK" and one separator character, so the reply
                        ' "OK:abc" stores "abc".
                        st.SetRegSetting("Password", retString.Substring(3))

                    End If
                Else
                    MsgBox(retString)

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)


        End Try


    End Sub


End Class
