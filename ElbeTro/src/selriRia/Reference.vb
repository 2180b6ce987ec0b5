' Client proxy for a SOAP web service bound as selriRiaSoap. The class inherits
' SoapHttpClientProtocol, which handles HTTP transport and XML serialization, and adds
' per-operation callback fields, completion events and credential handling. The constructor reads
' the endpoint address from application settings and decides whether the default credentials of
' the current security context are sent. The shadowing Url and UseDefaultCredentials properties
' share the useDefaultCredentialsSetExplicitly flag. Because of that flag, a later change of Url
' can turn default credentials off only when the caller never set them. Option Strict Off permits
' late binding and implicit narrowing conversions throughout the file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="selriRiaSoap", [Namespace]:="http://webservice.example/")>  _
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation name has one field of type SendOrPostCallback. The constructor does not
        ''' assign these fields, so each one starts as Nothing. A SendOrPostCallback is the delegate
        ''' form that SynchronizationContext.Post accepts, so completion work stored here can be
        ''' marshalled back to the caller's context.
        ''' </summary>
        Private exchangeGetAppointmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeGetAppointmentsExtendedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeCreateAppointmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeDeleteItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeCreateTaskOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeUpdateAppointmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeUpdateTaskOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeCheckItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeGetItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exchangeGetItemIDByEntryIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getO365CredentialsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveElbeTroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIExcelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveElbeTroV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIExcelV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIMailDirectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private syncDocumentWordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private syncDocumentExcelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateCLIMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateElbeTroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateCLIExcelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachmentsV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private finishDMSAttachmentsV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIMailBookedOnMatterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIMailBookedOnMatterV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroBookedOnMatterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIExcelBookedOnMatterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDocumentMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroBookedOnMatterV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIExcelBookedOnMatterV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveOfficeIDOnTaskOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBookMeStoreMeStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getEmailSignatureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeElbeTroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeCLIMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeCLIExcelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIMailMatterIdByTagOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteAgendaByExchangeIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateAgendaByExchangeIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateAgendaByExchangeIdV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateAgendaByExchangeIdV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateAgendaByExchangeIdV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCICUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroTaskLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteElbeTroTaskLogItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroMattersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroMatterFoldersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getLocksOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setLockOperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeLocksOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCICExchangeAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DoAppLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDashboardNewsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fields from here on repeat many of the operation names above with an _O365 suffix,
        ''' as a second set. Some names have no suffixed counterpart: exchange*, V2 booked-on-matter
        ''' lookups, getDocumentMetaData and updateAgendaByExchangeIdV4 appear only in the first
        ''' set.
        ''' </summary>
        Private getO365Credentials_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveElbeTro_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIExcel_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveElbeTroV2_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIExcelV2_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIMail_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCLIMailDirect_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private syncDocumentWord_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private syncDocumentExcel_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateCLIMail_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateElbeTro_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateCLIExcel_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachments_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachmentsV2_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private finishDMSAttachmentsV2_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachment_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIMailBookedOnMatter_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIMailBookedOnMatterV2_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroBookedOnMatter_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIExcelBookedOnMatter_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveOfficeIDOnTask_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBookMeStoreMeStatus_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDMSAttachStatus_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getEmailSignature_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeElbeTro_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeCLIMail_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeCLIExcel_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCLIMailMatterIdByTag_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteAgendaByExchangeId_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateAgendaByExchangeId_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateAgendaByExchangeIdV2_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateAgendaByExchangeIdV3_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkLogin_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCICUserId_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroTaskLog_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteElbeTroTaskLogItem_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroMatters_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroMatterFolders_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getLocks_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private setLock_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeLocks_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getElbeTroVersion_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCICExchangeAddress_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private DoAppLog_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDashboardNews_O365OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the credential choice should be treated as deliberate. True stops the
        ''' Url setter from clearing default credentials. False lets that setter reset them when the
        ''' endpoint moves from a local file path to a non-local address.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order of steps matters. Url must be set before the local-file test reads it, and the
        ''' flag must be written after UseDefaultCredentials because that property's setter forces
        ''' the flag to True.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowing Url setter below while the flag still has
            ' its Boolean default of False. The setter's reset check therefore depends only on
            ' what the base Url held before and on the settings value.
            Me.Url = My.MySettings.Default.ElbeTro_selriRia_selriRia
            ' IsLocalFileSystemWebService is the base-class test that the Url setter also uses.
            ' Putting both decisions on the same test keeps the constructor and the setter
            ' consistent.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This calls the shadowing setter, which sets the flag to True as a side effect.
                ' The next line deliberately undoes that side effect.
                Me.UseDefaultCredentials = true
                ' Marks the True value as automatic rather than chosen. Without this line, a later
                ' switch from the local endpoint to a remote one would keep sending default
                ' credentials. For example, construct the client with a local path (credentials
                ' True, flag False), then set Url to a remote address, and the setter turns
                ' default credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, the inherited UseDefaultCredentials value is left
                ' alone and treated as deliberate. No later Url assignment will touch it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides: the tracking in this setter runs only when the client is used
        ''' through the selriRia type. Code holding a SoapHttpClientProtocol reference sets the base
        ''' Url directly and skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three conditions hold: the current
                ' address is local, the caller never set credentials, and the new address is not
                ' local. If the caller assigned UseDefaultCredentials = True after construction,
                ' the flag is True and the credentials survive the move. Local-to-local and
                ' remote-to-anything changes never reset the credentials.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes through MyBase so that the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark this automatic reset as an explicit
                    ' choice and change later behaviour.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, because the check needs the old
                ' base Url to know where the client is moving from.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every assignment is recorded. Reading the value has no
        ''' side effect and returns the base value unchanged.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value is applied to the base class first, so the base proxy uses the new
                ' credential setting on its next request.
                MyBase.UseDefaultCredentials = value
                ' Any assignment, including one that repeats the current value, makes the choice
                ' permanent for the Url setter. After this, endpoint changes never alter
                ' UseDefaultCredentials again unless the caller sets it once more.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Declared with a named delegate type, so handlers attached with AddHandler or Handles
        ''' must match that delegate's signature. Raising the event is left to the code that
        ''' completes the matching asynchronous call.
        ''' </summary>
        Public Event exchangeGetAppointmentsCompleted As exchangeGetAppointmentsCompletedEventHandler
        
        ''' <summary>
        ''' Has the same shape as the event above but uses its own delegate type. Because of that, a
        ''' handler written for one of the two events cannot be attached to the other unless the two
        ''' signatures agree.
        ''' </summary>
        Public Event exchangeGetAppointmentsExtendedCompleted As exchangeGetAppointmentsExtendedCompletedEventHandler
        
    End Class
    
End Namespace
