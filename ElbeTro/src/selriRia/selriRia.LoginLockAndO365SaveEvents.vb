' Declares the completion events of a SOAP client class built on SoapHttpClientProtocol, one event
' per remote operation. The operations cover agenda updates, login checks and user lookups, task
' logs, matters and folders, locks, version and address queries, application logging, dashboard
' news, and O365 credential, save and sync calls. Each event has its own handler delegate type, so
' a subscriber attaches per operation with AddHandler or a WithEvents field. Option Strict Off
' permits late binding and implicit narrowing conversions across the class.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A handler added with AddHandler stays referenced by this instance until RemoveHandler,
        ''' so a long-lived proxy keeps its subscribers reachable.
        ''' </summary>
        Public Event updateAgendaByExchangeIdV4Completed As updateAgendaByExchangeIdV4CompletedEventHandler
        
        Public Event checkLoginCompleted As checkLoginCompletedEventHandler
        
        Public Event getCICUserIdCompleted As getCICUserIdCompletedEventHandler
        
        Public Event getElbeTroTaskLogCompleted As getElbeTroTaskLogCompletedEventHandler
        
        Public Event deleteElbeTroTaskLogItemCompleted As deleteElbeTroTaskLogItemCompletedEventHandler
        
        Public Event getElbeTroMattersCompleted As getElbeTroMattersCompletedEventHandler
        
        Public Event getElbeTroMatterFoldersCompleted As getElbeTroMatterFoldersCompletedEventHandler
        
        ''' <summary>
        ''' The three lock operations raise separate events; a handler on getLocksCompleted does not
        ''' see setLock or removeLocks completions.
        ''' </summary>
        Public Event getLocksCompleted As getLocksCompletedEventHandler
        
        Public Event setLockCompleted As setLockCompletedEventHandler
        
        Public Event removeLocksCompleted As removeLocksCompletedEventHandler
        
        Public Event getElbeTroVersionCompleted As getElbeTroVersionCompletedEventHandler
        
        Public Event getCICExchangeAddressCompleted As getCICExchangeAddressCompletedEventHandler
        
        Public Event DoAppLogCompleted As DoAppLogCompletedEventHandler
        
        Public Event GetDashboardNewsCompleted As GetDashboardNewsCompletedEventHandler
        
        ''' <summary>
        ''' From here to the end of the class, O365 credential, save, mail and Word sync completions
        ''' are each reported on separate events.
        ''' </summary>
        Public Event getO365Credentials_O365Completed As getO365Credentials_O365CompletedEventHandler
        
        Public Event saveElbeTro_O365Completed As saveElbeTro_O365CompletedEventHandler
        
        Public Event saveCLIExcel_O365Completed As saveCLIExcel_O365CompletedEventHandler
        
        ''' <summary>
        ''' The V2 save calls report on their own events. A handler attached only to
        ''' saveElbeTro_O365Completed or saveCLIExcel_O365Completed does not see V2 completions.
        ''' </summary>
        Public Event saveElbeTroV2_O365Completed As saveElbeTroV2_O365CompletedEventHandler
        
        Public Event saveCLIExcelV2_O365Completed As saveCLIExcelV2_O365CompletedEventHandler
        
        Public Event saveCLIMail_O365Completed As saveCLIMail_O365CompletedEventHandler
        
        Public Event saveCLIMailDirect_O365Completed As saveCLIMailDirect_O365CompletedEventHandler
        
        Public Event syncDocumentWord_O365Completed As syncDocumentWord_O365CompletedEventHandler
        
    End Class
    
End Namespace
