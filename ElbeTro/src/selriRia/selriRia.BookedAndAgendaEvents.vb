' Declares public events on a partial SOAP web service client class that inherits
' SoapHttpClientProtocol, one event per remote operation. The operations cover attachments, items
' booked on a matter, status and signature lookups, removals and agenda changes. Each event has
' its own delegate type, so each subscriber gets a handler signature specific to that operation.
' Option Strict Off permits late binding and implicit narrowing conversions throughout this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Every event gets its own invocation list, so a handler added here is not called for any
        ''' other operation.
        ''' </summary>
        Public Event finishDMSAttachmentsV2Completed As finishDMSAttachmentsV2CompletedEventHandler
        
        Public Event getDMSAttachmentCompleted As getDMSAttachmentCompletedEventHandler
        
        Public Event getCLIMailBookedOnMatterCompleted As getCLIMailBookedOnMatterCompletedEventHandler
        
        ''' <summary>
        ''' The V2 event is declared next to the unversioned one rather than replacing it, so
        ''' handlers on one never receive the other's notifications.
        ''' </summary>
        Public Event getCLIMailBookedOnMatterV2Completed As getCLIMailBookedOnMatterV2CompletedEventHandler
        
        Public Event getElbeTroBookedOnMatterCompleted As getElbeTroBookedOnMatterCompletedEventHandler
        
        Public Event getCLIExcelBookedOnMatterCompleted As getCLIExcelBookedOnMatterCompletedEventHandler
        
        Public Event getDocumentMetaDataCompleted As getDocumentMetaDataCompletedEventHandler
        
        Public Event getElbeTroBookedOnMatterV2Completed As getElbeTroBookedOnMatterV2CompletedEventHandler
        
        Public Event getCLIExcelBookedOnMatterV2Completed As getCLIExcelBookedOnMatterV2CompletedEventHandler
        
        Public Event saveOfficeIDOnTaskCompleted As saveOfficeIDOnTaskCompletedEventHandler
        
        Public Event getBookMeStoreMeStatusCompleted As getBookMeStoreMeStatusCompletedEventHandler
        
        Public Event getDMSAttachStatusCompleted As getDMSAttachStatusCompletedEventHandler
        
        Public Event getEmailSignatureCompleted As getEmailSignatureCompletedEventHandler
        
        Public Event removeElbeTroCompleted As removeElbeTroCompletedEventHandler
        
        Public Event removeCLIMailCompleted As removeCLIMailCompletedEventHandler
        
        Public Event removeCLIExcelCompleted As removeCLIExcelCompletedEventHandler
        
        Public Event getCLIMailMatterIdByTagCompleted As getCLIMailMatterIdByTagCompletedEventHandler
        
        ''' <summary>
        ''' The delete event and the three update versions are separate events, so a subscriber must
        ''' attach to each version it wants to observe.
        ''' </summary>
        Public Event deleteAgendaByExchangeIdCompleted As deleteAgendaByExchangeIdCompletedEventHandler
        
        Public Event updateAgendaByExchangeIdCompleted As updateAgendaByExchangeIdCompletedEventHandler
        
        Public Event updateAgendaByExchangeIdV2Completed As updateAgendaByExchangeIdV2CompletedEventHandler
        
        Public Event updateAgendaByExchangeIdV3Completed As updateAgendaByExchangeIdV3CompletedEventHandler
        
    End Class
    
End Namespace
