' Declares the completion events of a SOAP client proxy built on SoapHttpClientProtocol, one per
' web service operation, each typed by a handler delegate named after it. A caller attaches a
' handler to the event for the operation it starts and receives that operation's outcome there.
' Option Strict Off permits late binding and implicit narrowing conversions throughout this
' partial class.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A handler attached with AddHandler or through a WithEvents field must match the
        ''' signature of the declared delegate type, and raising an event that has no handlers
        ''' attached does nothing.
        ''' </summary>
        Public Event exchangeCreateAppointmentCompleted As exchangeCreateAppointmentCompletedEventHandler
        
        Public Event exchangeDeleteItemCompleted As exchangeDeleteItemCompletedEventHandler
        
        Public Event exchangeCreateTaskCompleted As exchangeCreateTaskCompletedEventHandler
        
        Public Event exchangeUpdateAppointmentCompleted As exchangeUpdateAppointmentCompletedEventHandler
        
        Public Event exchangeUpdateTaskCompleted As exchangeUpdateTaskCompletedEventHandler
        
        Public Event exchangeCheckItemCompleted As exchangeCheckItemCompletedEventHandler
        
        Public Event exchangeGetItemCompleted As exchangeGetItemCompletedEventHandler
        
        Public Event exchangeGetItemIDByEntryIDCompleted As exchangeGetItemIDByEntryIDCompletedEventHandler
        
        ''' <summary>
        ''' Attach the handler before the matching call starts, since an event already raised is not
        ''' replayed to handlers added later.
        ''' </summary>
        Public Event getO365CredentialsCompleted As getO365CredentialsCompletedEventHandler
        
        Public Event saveElbeTroCompleted As saveElbeTroCompletedEventHandler
        
        Public Event saveCLIExcelCompleted As saveCLIExcelCompletedEventHandler
        
        Public Event saveCLIMailCompleted As saveCLIMailCompletedEventHandler
        
        ''' <summary>
        ''' The V2 events are separate from their counterparts without the suffix. Listening only on
        ''' saveElbeTroCompleted misses saveElbeTroV2 completions.
        ''' </summary>
        Public Event saveElbeTroV2Completed As saveElbeTroV2CompletedEventHandler
        
        Public Event saveCLIExcelV2Completed As saveCLIExcelV2CompletedEventHandler
        
        ''' <summary>
        ''' This is a separate member from saveCLIMailCompleted, so a handler attached to that event
        ''' receives nothing from this one.
        ''' </summary>
        Public Event saveCLIMailDirectCompleted As saveCLIMailDirectCompletedEventHandler
        
        Public Event syncDocumentWordCompleted As syncDocumentWordCompletedEventHandler
        
        Public Event syncDocumentExcelCompleted As syncDocumentExcelCompletedEventHandler
        
        Public Event updateCLIMailCompleted As updateCLIMailCompletedEventHandler
        
        Public Event updateElbeTroCompleted As updateElbeTroCompletedEventHandler
        
        Public Event updateCLIExcelCompleted As updateCLIExcelCompletedEventHandler
        
        ''' <summary>
        ''' These two events are separate members, so a handler attached to one receives nothing
        ''' from the other.
        ''' </summary>
        Public Event getDMSAttachmentsCompleted As getDMSAttachmentsCompletedEventHandler
        
        Public Event getDMSAttachmentsV2Completed As getDMSAttachmentsV2CompletedEventHandler
        
    End Class
    
End Namespace
