' Holds the add-in module's construction, COM registration hooks and per-instance state: flags,
' helper objects, timers and a temporary path that is looked up lazily. Option Compare Text makes
' string comparisons in this class, such as the empty-path check, case-insensitive.
Option Compare Text

Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports AddinExpress.MSO
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class AddinModule
Inherits AddinExpress.MSO.ADXAddinModule

	Public Sub New()
		MyBase.New()
		
		' This call is required by the Component Designer.
		System.Windows.Forms.Application.EnableVisualStyles()
		InitializeComponent()
	End Sub
	
	' Required by the Component Designer
	Public Overrides Function GetContainer() As System.ComponentModel.IContainer
		' The container is created on first request, and later calls return that same instance.
		If components Is Nothing Then
			components = New System.ComponentModel.Container
		End If
		GetContainer = components
	End Function
	
	' Required by the Add-in Express designer
	<ComRegisterFunction()> _
	Public Shared Sub AddinRegister(ByVal t As Type)
		' Registration is handed to Add-in Express, which receives the type being registered.
		ADXAddinModule.ADXRegister(t)
	End Sub
	' Required by the Add-in Express designer
	<ComUnregisterFunction()> _
	Public Shared Sub AddinUnregister(ByVal t As Type)
		ADXAddinModule.ADXUnregister(t)
	End Sub
	
	Public Overrides Sub UninstallControls()
		MyBase.UninstallControls
	End Sub
	
    Public retrySynopsis As Boolean = False
    Dim docProps As New DocProperties
    Dim Qpattmp As String = ""
    Dim st As New standard
    Public Property newMailDosTag As String
        Set(ByVal value As String)
            Me.strNewMailDosTag = value
        End Set
        Get
            Return Me.strNewMailDosTag
        End Get
    End Property
    Dim strNewMailDosTag As String = ""
    Dim boolIsNewItem As Boolean = False
    Dim boolIsNewItemOther As Boolean = False
    Dim boolDoCleanLocks As Boolean = True
    Dim boolDoCatchDocClose As Boolean = True
    Dim skipCatchBeforeSave As Boolean = False

    Dim clTimer As New CLITimer
    Dim clTimerWord As New CLITimerWord
    Dim clTimerExcel As New CLITimerExcel

    Public Property PathTmpGet As String
        Set(ByVal value As String)
            Qpattmp = value
        End Set
        Get
            ' An empty path runs InitQPathTmp before Qpattmp is returned, so setting the property
            ' to an empty string makes the next read call it again.
            If Qpattmp = "" Then
                InitQPathTmp()
            End If
            Return Qpattmp
        End Get
    End Property
End Class
