' Client-side SOAP proxy operations for reading and creating calendar appointments over an XML web
' service, plus the completion events for a wider set of agenda, login, lock and log calls. Each
' operation follows one pattern: a synchronous function that calls Invoke and casts the first
' returned value, an asynchronous pair where the short overload forwards Nothing as the user
' state, and a private callback that turns the framework's InvokeCompletedEventArgs into a typed
' event. The async path depends on a per-operation callback delegate field that is filled on first
' use and then reused, and async results reach callers only through the matching Completed event.
' With Option Strict Off, late binding and implicit narrowing compile here, so type mistakes
' surface at run time.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event deleteAgendaByExchangeId_O365Completed As deleteAgendaByExchangeId_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event updateAgendaByExchangeId_O365Completed As updateAgendaByExchangeId_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event updateAgendaByExchangeIdV2_O365Completed As updateAgendaByExchangeIdV2_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event updateAgendaByExchangeIdV3_O365Completed As updateAgendaByExchangeIdV3_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event checkLogin_O365Completed As checkLogin_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getCICUserId_O365Completed As getCICUserId_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getElbeTroTaskLog_O365Completed As getElbeTroTaskLog_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event deleteElbeTroTaskLogItem_O365Completed As deleteElbeTroTaskLogItem_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getElbeTroMatters_O365Completed As getElbeTroMatters_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getElbeTroMatterFolders_O365Completed As getElbeTroMatterFolders_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getLocks_O365Completed As getLocks_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event setLock_O365Completed As setLock_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event removeLocks_O365Completed As removeLocks_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getElbeTroVersion_O365Completed As getElbeTroVersion_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event getCICExchangeAddress_O365Completed As getCICExchangeAddress_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event DoAppLog_O365Completed As DoAppLog_O365CompletedEventHandler
        
        '''<remarks/>
        Public Event GetDashboardNews_O365Completed As GetDashboardNews_O365CompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeGetAppointments", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeGetAppointments(ByVal webserviceKey As String, ByVal userId As Integer, ByVal startDate As Date, ByVal endDate As Date) As System.Data.DataTable
            ' Invoke finds the web method by this name and serializes the array positionally, so
            ' the element order must match the parameter order in the signature; a server fault
            ' comes back as a thrown exception, not a return value.
            Dim results() As Object = Me.Invoke("exchangeGetAppointments", New Object() {webserviceKey, userId, startDate, endDate})
            ' The operation's return value is element 0 of the results array; CType turns a
            ' missing table into Nothing and a value of any other type into an
            ' InvalidCastException.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub exchangeGetAppointmentsAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal startDate As Date, ByVal endDate As Date)
            ' Passing Nothing as the user state means completion handlers cannot tell this call
            ' apart from other calls started the same way.
            Me.exchangeGetAppointmentsAsync(webserviceKey, userId, startDate, endDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub exchangeGetAppointmentsAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal startDate As Date, ByVal endDate As Date, ByVal userState As Object)
            ' The callback delegate is created on the first async call and kept, so later calls
            ' reuse the same delegate instead of building a new one each time.
            If (Me.exchangeGetAppointmentsOperationCompleted Is Nothing) Then
                Me.exchangeGetAppointmentsOperationCompleted = AddressOf Me.OnexchangeGetAppointmentsOperationCompleted
            End If
            ' InvokeAsync returns at once; the callback runs when the response arrives, with
            ' userState handed back unchanged so the caller can match the result to its request.
            Me.InvokeAsync("exchangeGetAppointments", New Object() {webserviceKey, userId, startDate, endDate}, Me.exchangeGetAppointmentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnexchangeGetAppointmentsOperationCompleted(ByVal arg As Object)
            ' The event's backing delegate is Nothing when no handler is attached, and in that
            ' case the response, including any error, is dropped without notice.
            If (Not (Me.exchangeGetAppointmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are copied into the typed args, so handlers need to
                ' check Error and Cancelled before reading the table.
                RaiseEvent exchangeGetAppointmentsCompleted(Me, New exchangeGetAppointmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeGetAppointmentsExtended", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeGetAppointmentsExtended(ByVal webserviceKey As String, ByVal userId As Integer, ByVal startDate As Date, ByVal endDate As Date, ByVal getBody As Boolean) As System.Data.DataTable
            ' getBody is sent as the fifth element, after the date range, matching its position in
            ' the signature; otherwise the call behaves like the plain appointment query.
            Dim results() As Object = Me.Invoke("exchangeGetAppointmentsExtended", New Object() {webserviceKey, userId, startDate, endDate, getBody})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub exchangeGetAppointmentsExtendedAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal startDate As Date, ByVal endDate As Date, ByVal getBody As Boolean)
            ' Forwards to the full overload with no user state, like the plain query's short
            ' overload.
            Me.exchangeGetAppointmentsExtendedAsync(webserviceKey, userId, startDate, endDate, getBody, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub exchangeGetAppointmentsExtendedAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal startDate As Date, ByVal endDate As Date, ByVal getBody As Boolean, ByVal userState As Object)
            ' Uses its own cached delegate field, separate from the plain query's, so each
            ' operation's completions raise only its own event.
            If (Me.exchangeGetAppointmentsExtendedOperationCompleted Is Nothing) Then
                Me.exchangeGetAppointmentsExtendedOperationCompleted = AddressOf Me.OnexchangeGetAppointmentsExtendedOperationCompleted
            End If
            Me.InvokeAsync("exchangeGetAppointmentsExtended", New Object() {webserviceKey, userId, startDate, endDate, getBody}, Me.exchangeGetAppointmentsExtendedOperationCompleted, userState)
        End Sub
        
        Private Sub OnexchangeGetAppointmentsExtendedOperationCompleted(ByVal arg As Object)
            ' As with the plain query, nothing is raised and the result is discarded when no
            ' handler is attached.
            If (Not (Me.exchangeGetAppointmentsExtendedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent exchangeGetAppointmentsExtendedCompleted(Me, New exchangeGetAppointmentsExtendedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeCreateAppointment", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeCreateAppointment(ByVal webserviceKey As String, ByVal userId As Integer, ByVal appointmentStart As Date, ByVal appointmentEnd As Date, ByVal appointmentSubject As String, ByVal appointmentLocation As String, ByVal appointmentBody As String, ByVal appointmentCategory As String, ByVal appointmentAttachment As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer) As String
            ' All twelve values go in signature order; reminderDueByDate and
            ' reminderMinutesBeforeStart are sent even when skipReminder is True, because a Date
            ' and an Integer always carry a value to serialize.
            Dim results() As Object = Me.Invoke("exchangeCreateAppointment", New Object() {webserviceKey, userId, appointmentStart, appointmentEnd, appointmentSubject, appointmentLocation, appointmentBody, appointmentCategory, appointmentAttachment, skipReminder, reminderDueByDate, reminderMinutesBeforeStart})
            ' The single String result is read from element 0; a missing value comes back as
            ' Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
    End Class
    
End Namespace
