Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event syncDocumentExcel_O365Completed As syncDocumentExcel_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event updateCLIMail_O365Completed As updateCLIMail_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event updateElbeTro_O365Completed As updateElbeTro_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event updateCLIExcel_O365Completed As updateCLIExcel_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getDMSAttachments_O365Completed As getDMSAttachments_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getDMSAttachmentsV2_O365Completed As getDMSAttachmentsV2_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event finishDMSAttachmentsV2_O365Completed As finishDMSAttachmentsV2_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getDMSAttachment_O365Completed As getDMSAttachment_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getCLIMailBookedOnMatter_O365Completed As getCLIMailBookedOnMatter_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getCLIMailBookedOnMatterV2_O365Completed As getCLIMailBookedOnMatterV2_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getElbeTroBookedOnMatter_O365Completed As getElbeTroBookedOnMatter_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getCLIExcelBookedOnMatter_O365Completed As getCLIExcelBookedOnMatter_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event saveOfficeIDOnTask_O365Completed As saveOfficeIDOnTask_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getBookMeStoreMeStatus_O365Completed As getBookMeStoreMeStatus_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getDMSAttachStatus_O365Completed As getDMSAttachStatus_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getEmailSignature_O365Completed As getEmailSignature_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event removeElbeTro_O365Completed As removeElbeTro_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event removeCLIMail_O365Completed As removeCLIMail_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event removeCLIExcel_O365Completed As removeCLIExcel_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getCLIMailMatterIdByTag_O365Completed As getCLIMailMatterIdByTag_O365CompletedEventHandler
        
    End Class
    
End Namespace
