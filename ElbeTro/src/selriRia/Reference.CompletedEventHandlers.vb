Option Strict Off
Option Explicit On

Namespace selriRia
    
    ''' <summary>
    ''' Every delegate in this namespace has the same two parameters: sender As Object, then e As
    ''' the completion-args type whose name matches the delegate's. A Sub with exactly that
    ''' signature can be attached through AddHandler or a Handles clause. Inside such a handler,
    ''' look at e.Error and e.Cancelled before reading e.Result, because each Result getter shown
    ''' further down calls RaiseExceptionIfNecessary first and throws rather than returning a value
    ''' when the call failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeGetAppointmentsCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeGetAppointmentsCompletedEventArgs)
    
    ''' <summary>
    ''' The Extended variant has its own args type, separate from the one above. One handler whose e
    ''' is typed as the shared base AsyncCompletedEventArgs can still be attached to both events,
    ''' through VB's relaxed delegate conversion. That handler then sees only Error, Cancelled and
    ''' UserState unless it casts e to the specific args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeGetAppointmentsExtendedCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeGetAppointmentsExtendedCompletedEventArgs)
    
    ''' <summary>
    ''' Each numbered suffix in this file (V2, V3, V4) gets its own delegate and its own args type.
    ''' A handler therefore has to name the args type of the exact version whose event it listens
    ''' to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub finishDMSAttachmentsV2CompletedEventHandler(ByVal sender As Object, ByVal e As finishDMSAttachmentsV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachmentCompletedEventArgs)
    
    ''' <summary>
    ''' Unversioned and V2 forms sit side by side here as two independent delegate types. Changing a
    ''' subscription from one to the other also means changing the e parameter type in the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIMailBookedOnMatterCompletedEventHandler(ByVal sender As Object, ByVal e As getCLIMailBookedOnMatterCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIMailBookedOnMatterV2CompletedEventHandler(ByVal sender As Object, ByVal e As getCLIMailBookedOnMatterV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroBookedOnMatterCompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroBookedOnMatterCompletedEventArgs)
    
    ''' <summary>
    ''' The e parameter is passed by value, but it is a reference to one args object. Any handler
    ''' that alters state reachable from e, such as a returned DataSet, alters it for every other
    ''' handler of the same event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIExcelBookedOnMatterCompletedEventHandler(ByVal sender As Object, ByVal e As getCLIExcelBookedOnMatterCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDocumentMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As getDocumentMetaDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroBookedOnMatterV2CompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroBookedOnMatterV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIExcelBookedOnMatterV2CompletedEventHandler(ByVal sender As Object, ByVal e As getCLIExcelBookedOnMatterV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveOfficeIDOnTaskCompletedEventHandler(ByVal sender As Object, ByVal e As saveOfficeIDOnTaskCompletedEventArgs)
    
    ''' <summary>
    ''' The declaration fixes only what a handler receives. What e.Result holds for this operation
    ''' is set by getBookMeStoreMeStatusCompletedEventArgs and its conversion, not by the delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getBookMeStoreMeStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getBookMeStoreMeStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getEmailSignatureCompletedEventHandler(ByVal sender As Object, ByVal e As getEmailSignatureCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeElbeTroCompletedEventHandler(ByVal sender As Object, ByVal e As removeElbeTroCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeCLIMailCompletedEventHandler(ByVal sender As Object, ByVal e As removeCLIMailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeCLIExcelCompletedEventHandler(ByVal sender As Object, ByVal e As removeCLIExcelCompletedEventArgs)
    
    ''' <summary>
    ''' The delegate declares no return value, so a handler cannot report anything back to the code
    ''' that raises the event. Any outcome has to travel through shared state or through
    ''' e.UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIMailMatterIdByTagCompletedEventHandler(ByVal sender As Object, ByVal e As getCLIMailMatterIdByTagCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub deleteAgendaByExchangeIdCompletedEventHandler(ByVal sender As Object, ByVal e As deleteAgendaByExchangeIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateAgendaByExchangeIdCompletedEventHandler(ByVal sender As Object, ByVal e As updateAgendaByExchangeIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateAgendaByExchangeIdV2CompletedEventHandler(ByVal sender As Object, ByVal e As updateAgendaByExchangeIdV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateAgendaByExchangeIdV3CompletedEventHandler(ByVal sender As Object, ByVal e As updateAgendaByExchangeIdV3CompletedEventArgs)
    
    ''' <summary>
    ''' V4 of the agenda update has its own delegate, distinct from the plain, V2 and V3 types above
    ''' it. A handler written for one of those does not fit this one without changing its e type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateAgendaByExchangeIdV4CompletedEventHandler(ByVal sender As Object, ByVal e As updateAgendaByExchangeIdV4CompletedEventArgs)
    
    ''' <summary>
    ''' The same sender/e shape serves checkLogin. Sender is typed Object, so a handler that needs
    ''' the object raising the event must cast sender itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub checkLoginCompletedEventHandler(ByVal sender As Object, ByVal e As checkLoginCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCICUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As getCICUserIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroTaskLogCompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroTaskLogCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub deleteElbeTroTaskLogItemCompletedEventHandler(ByVal sender As Object, ByVal e As deleteElbeTroTaskLogItemCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroMattersCompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroMattersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroMatterFoldersCompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroMatterFoldersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getLocksCompletedEventHandler(ByVal sender As Object, ByVal e As getLocksCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub setLockCompletedEventHandler(ByVal sender As Object, ByVal e As setLockCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeLocksCompletedEventHandler(ByVal sender As Object, ByVal e As removeLocksCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroVersionCompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroVersionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCICExchangeAddressCompletedEventHandler(ByVal sender As Object, ByVal e As getCICExchangeAddressCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub DoAppLogCompletedEventHandler(ByVal sender As Object, ByVal e As DoAppLogCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetDashboardNewsCompletedEventHandler(ByVal sender As Object, ByVal e As GetDashboardNewsCompletedEventArgs)
    
    ''' <summary>
    ''' This _O365 delegate and getO365CredentialsCompletedEventHandler further down are two
    ''' unrelated types, even though their names differ only by the suffix. Each event accepts only
    ''' handlers built for its own delegate and args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getO365Credentials_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getO365Credentials_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveElbeTro_O365CompletedEventHandler(ByVal sender As Object, ByVal e As saveElbeTro_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIExcel_O365CompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIExcel_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveElbeTroV2_O365CompletedEventHandler(ByVal sender As Object, ByVal e As saveElbeTroV2_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIExcelV2_O365CompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIExcelV2_O365CompletedEventArgs)
    
    ''' <summary>
    ''' The _O365 series from here on mirrors many of the plain operations one to one. Each mirror
    ''' is still a separate delegate with a separate args class, so the two series cannot share a
    ''' typed handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIMail_O365CompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIMail_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIMailDirect_O365CompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIMailDirect_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub syncDocumentWord_O365CompletedEventHandler(ByVal sender As Object, ByVal e As syncDocumentWord_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub syncDocumentExcel_O365CompletedEventHandler(ByVal sender As Object, ByVal e As syncDocumentExcel_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateCLIMail_O365CompletedEventHandler(ByVal sender As Object, ByVal e As updateCLIMail_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateElbeTro_O365CompletedEventHandler(ByVal sender As Object, ByVal e As updateElbeTro_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateCLIExcel_O365CompletedEventHandler(ByVal sender As Object, ByVal e As updateCLIExcel_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachments_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachments_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachmentsV2_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachmentsV2_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub finishDMSAttachmentsV2_O365CompletedEventHandler(ByVal sender As Object, ByVal e As finishDMSAttachmentsV2_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachment_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachment_O365CompletedEventArgs)
    
    ''' <summary>
    ''' Plain, V2 and _O365 forms of the same booked-on-matter operation each have their own
    ''' delegate type. A subscription must pick one of them explicitly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIMailBookedOnMatter_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getCLIMailBookedOnMatter_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIMailBookedOnMatterV2_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getCLIMailBookedOnMatterV2_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroBookedOnMatter_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroBookedOnMatter_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIExcelBookedOnMatter_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getCLIExcelBookedOnMatter_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveOfficeIDOnTask_O365CompletedEventHandler(ByVal sender As Object, ByVal e As saveOfficeIDOnTask_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getBookMeStoreMeStatus_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getBookMeStoreMeStatus_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachStatus_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachStatus_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getEmailSignature_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getEmailSignature_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeElbeTro_O365CompletedEventHandler(ByVal sender As Object, ByVal e As removeElbeTro_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeCLIMail_O365CompletedEventHandler(ByVal sender As Object, ByVal e As removeCLIMail_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeCLIExcel_O365CompletedEventHandler(ByVal sender As Object, ByVal e As removeCLIExcel_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCLIMailMatterIdByTag_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getCLIMailMatterIdByTag_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub deleteAgendaByExchangeId_O365CompletedEventHandler(ByVal sender As Object, ByVal e As deleteAgendaByExchangeId_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateAgendaByExchangeId_O365CompletedEventHandler(ByVal sender As Object, ByVal e As updateAgendaByExchangeId_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateAgendaByExchangeIdV2_O365CompletedEventHandler(ByVal sender As Object, ByVal e As updateAgendaByExchangeIdV2_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateAgendaByExchangeIdV3_O365CompletedEventHandler(ByVal sender As Object, ByVal e As updateAgendaByExchangeIdV3_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub checkLogin_O365CompletedEventHandler(ByVal sender As Object, ByVal e As checkLogin_O365CompletedEventArgs)
    
    ''' <summary>
    ''' Handlers for this event receive getCICUserId_O365CompletedEventArgs, whose Result converts
    ''' element 0 to an Integer, as shown in that class below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCICUserId_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getCICUserId_O365CompletedEventArgs)
    
    ''' <summary>
    ''' The args for this event return a DataSet from Result. The same return type appears for the
    ''' Matters, MatterFolders, Locks and DashboardNews _O365 events below, though each of those has
    ''' its own args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroTaskLog_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroTaskLog_O365CompletedEventArgs)
    
    ''' <summary>
    ''' For this event, e.Result is a Boolean. A missing value reads as False rather than as an
    ''' error, so False alone does not show that nothing came back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub deleteElbeTroTaskLogItem_O365CompletedEventHandler(ByVal sender As Object, ByVal e As deleteElbeTroTaskLogItem_O365CompletedEventArgs)
    
    ''' <summary>
    ''' Result is a DataSet, and it is the same instance for every handler of one raised event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroMatters_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroMatters_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroMatterFolders_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroMatterFolders_O365CompletedEventArgs)
    
    ''' <summary>
    ''' getLocks, setLock and removeLocks each get their own delegate here. Only the getLocks args
    ''' return a DataSet; the args for the other two return a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getLocks_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getLocks_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub setLock_O365CompletedEventHandler(ByVal sender As Object, ByVal e As setLock_O365CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub removeLocks_O365CompletedEventHandler(ByVal sender As Object, ByVal e As removeLocks_O365CompletedEventArgs)
    
    ''' <summary>
    ''' The args for this event hand back the stored value as a String with no parsing at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getElbeTroVersion_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getElbeTroVersion_O365CompletedEventArgs)
    
    ''' <summary>
    ''' Result for this event is a String, and it can be Nothing when element 0 held nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCICExchangeAddress_O365CompletedEventHandler(ByVal sender As Object, ByVal e As getCICExchangeAddress_O365CompletedEventArgs)
    
    ''' <summary>
    ''' DoAppLog's args also return a String from element 0, converted by VB's String conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub DoAppLog_O365CompletedEventHandler(ByVal sender As Object, ByVal e As DoAppLog_O365CompletedEventArgs)
    
    ''' <summary>
    ''' GetDashboardNews_O365 is the last of the _O365 delegates whose args classes appear below.
    ''' Its Result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetDashboardNews_O365CompletedEventHandler(ByVal sender As Object, ByVal e As GetDashboardNews_O365CompletedEventArgs)
    
    ''' <summary>
    ''' The exchange-prefixed operations that start here follow the same sender/e pattern. Each has
    ''' its own args type named after the delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeCreateAppointmentCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeCreateAppointmentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeDeleteItemCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeDeleteItemCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeCreateTaskCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeCreateTaskCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeUpdateAppointmentCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeUpdateAppointmentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeUpdateTaskCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeUpdateTaskCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeCheckItemCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeCheckItemCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeGetItemCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeGetItemCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exchangeGetItemIDByEntryIDCompletedEventHandler(ByVal sender As Object, ByVal e As exchangeGetItemIDByEntryIDCompletedEventArgs)
    
    ''' <summary>
    ''' This is the unsuffixed counterpart of the getO365Credentials_O365 delegate above. It is a
    ''' separate type with its own args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getO365CredentialsCompletedEventHandler(ByVal sender As Object, ByVal e As getO365CredentialsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveElbeTroCompletedEventHandler(ByVal sender As Object, ByVal e As saveElbeTroCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIExcelCompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIExcelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIMailCompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIMailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveElbeTroV2CompletedEventHandler(ByVal sender As Object, ByVal e As saveElbeTroV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIExcelV2CompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIExcelV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub saveCLIMailDirectCompletedEventHandler(ByVal sender As Object, ByVal e As saveCLIMailDirectCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub syncDocumentWordCompletedEventHandler(ByVal sender As Object, ByVal e As syncDocumentWordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub syncDocumentExcelCompletedEventHandler(ByVal sender As Object, ByVal e As syncDocumentExcelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateCLIMailCompletedEventHandler(ByVal sender As Object, ByVal e As updateCLIMailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateElbeTroCompletedEventHandler(ByVal sender As Object, ByVal e As updateElbeTroCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub updateCLIExcelCompletedEventHandler(ByVal sender As Object, ByVal e As updateCLIExcelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachmentsCompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachmentsCompletedEventArgs)
    
    ''' <summary>
    ''' getDMSAttachmentsV2 closes the list of delegates. The args classes that follow hold the
    ''' results for the _O365 operations listed above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDMSAttachmentsV2CompletedEventHandler(ByVal sender As Object, ByVal e As getDMSAttachmentsV2CompletedEventArgs)
    
    ''' <summary>
    ''' Carries the outcome of one getCICUserId_O365 call. Error, Cancelled and UserState come from
    ''' the AsyncCompletedEventArgs base, filled by the constructor, and Result reads the one
    ''' returned value as an Integer. DebuggerStepThrough makes the debugger step over its members,
    ''' and DesignerCategory("code") keeps Visual Studio from opening it in a designer. The classes
    ''' after it share this layout and differ only in the type Result converts to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getCICUserId_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the returned values in order, and only element 0 is ever read. The array is stored
        ''' by reference, not copied, so changes made to it by whoever built it remain visible
        ''' through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly, so code outside it can only receive these
        ''' objects, never create them. Exception, cancelled and userState go straight to the base
        ''' constructor and come back as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Read this only after checking e.Error and e.Cancelled, or wrap the read in Try. Each
        ''' read repeats both the check and the conversion.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws a TargetInvocationException whose InnerException is Error when Error is
                ' not Nothing. Otherwise it throws InvalidOperationException when Cancelled is
                ' True. Otherwise it returns and the conversion below runs.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType uses VB's runtime conversion. A boxed 42 returns
                ' 42, and the String "42" also returns 42. A non-numeric String throws
                ' InvalidCastException, and Nothing becomes 0, so a Result of 0 cannot tell a
                ' returned zero from a missing value. A results array of Nothing throws
                ' NullReferenceException, and an empty array throws IndexOutOfRangeException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout as the class above, but Result is a DataSet, so the conversion is a reference
    ''' cast and not a value conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getElbeTroTaskLog_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Set once by the constructor and never reassigned, so every read of Result looks at the
        ''' same element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the same DataSet instance on every read, not a copy. A handler that edits its
        ''' tables or rows changes what any later reader of this e sees.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Because the check runs first, a failed call raises its wrapped Error even when
                ' results(0) holds a DataSet, and the cast is never reached.
                Me.RaiseExceptionIfNecessary
                ' A DataSet passes through unchanged, and Nothing stays Nothing, so test it before
                ' touching Tables. An object of any other type throws InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result here converts element 0 to a Boolean. The rest of the class matches the ones around
    ''' it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deleteElbeTroTaskLogItem_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Whatever the array holds is not inspected until Result is read, so a bad element 0
            ' fails only then.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this on a cancelled call with no Error still throws, and it throws
        ''' InvalidOperationException, not a cast error.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' True and False pass through, and the Strings "True" and "False" convert to the
                ' matching value. Nothing becomes False, so False alone does not show whether a
                ' value was returned.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A DataSet-returning args type with the same body as the task log class, yet a separate type.
    ''' A handler typed for one cannot be written against the other's Result without a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getElbeTroMatters_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' When userState is Nothing, UserState returns Nothing, so a handler cannot match this
            ' completion to its start through UserState unless a value was supplied.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Every handler attached to one event receives the same e, so they all share this
                ' one DataSet instance.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another DataSet result. The conversion and error behaviour are identical to the Matters
    ''' class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getElbeTroMatterFolders_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept exactly as passed, with no length check, so a short
            ' array surfaces as IndexOutOfRangeException at the first Result read.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A DataSet with zero tables and Nothing are two different outcomes. The first
                ' converts and is returned, the second returns Nothing. Check for both before
                ' indexing Tables(0).
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for getLocks. Its Result is a DataSet, unlike the String results of the setLock and
    ''' removeLocks args that follow.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getLocks_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' If cancelled is True while exception is Nothing, Result still throws
        ''' InvalidOperationException. When Error is empty, the check falls through to Cancelled.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A handler that only counts rows must first check that Result is not Nothing and
                ' that Tables has at least one entry.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for setLock. Result converts element 0 to a String, the same way as the remaining
    ''' classes in this file except the last.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class setLock_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' results is kept for later. Error, Cancelled and UserState are already fixed by the
            ' base constructor call just above.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A String passes through and Nothing stays Nothing. A boxed number converts to
                ' its text, so 7 becomes "7" and no exception is thrown.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for removeLocks. The layout and String conversion are the same as setLock's, but this
    ''' is a distinct type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class removeLocks_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Element 0 is not examined here. A missing or wrong value shows up only when Result
            ' is read.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' VB's = operator treats Nothing and "" as equal for Strings, so a caller testing
                ' Result = "" handles both the same. Calling a method on Result still fails on
                ' Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for getElbeTroVersion_O365. Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getElbeTroVersion_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Each instance keeps its own array, so results from two completions never mix even
            ' when both are in flight.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The value comes back as stored, with no trimming or parsing here. Any comparison
                ' of versions is left to the code that reads Result.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for getCICExchangeAddress_O365. Result is a String converted from element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getCICExchangeAddress_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Nothing here validates the array's contents. A wrong element type surfaces only as a
            ' cast error in Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A non-String object in element 0 is turned into text by VB's conversion rather
                ' than rejected, so the caller gets whatever that conversion produces.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for DoAppLog_O365. Result is a String and follows the same check-then-convert path as
    ''' the classes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DoAppLog_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' On an error this throws before the String is read, so a handler that ignores
                ' Result never sees the failure unless it looks at e.Error itself.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for GetDashboardNews_O365, the last class here. Result is a DataSet, as for the
    ''' Matters, MatterFolders and Locks args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDashboardNews_O365CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is shared by reference with whoever built it, so the DataSet in element 0
            ' is the object that was passed in, not a copy.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns that DataSet as is. Nothing stays Nothing, and any other type throws
                ' InvalidCastException after the error and cancel checks above have passed.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace
