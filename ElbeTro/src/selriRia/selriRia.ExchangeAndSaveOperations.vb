' Client side of a SOAP web service: it sends document/literal requests that create, update,
' check, read and delete appointment and task items, map an entry id to an item id, fetch
' credentials, and upload files as base64 byte arrays. Most operations come as a blocking function
' built on Invoke, plus an Async pair whose short overload passes Nothing as userState and whose
' long overload calls InvokeAsync with a cached callback. When the call finishes, that private
' callback raises the operation's Completed event. Each callback field is created on first use and
' shared by every later async call of the same operation. A handler must be attached to the event
' before the call completes, or the result is dropped without error.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Forwards Nothing as userState, so a handler cannot tell apart two calls started through
        ''' this overload; use the longer overload when several may be in flight.
        ''' </summary>
        Public Overloads Sub exchangeCreateAppointmentAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal appointmentStart As Date, ByVal appointmentEnd As Date, ByVal appointmentSubject As String, ByVal appointmentLocation As String, ByVal appointmentBody As String, ByVal appointmentCategory As String, ByVal appointmentAttachment As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer)
            Me.exchangeCreateAppointmentAsync(webserviceKey, userId, appointmentStart, appointmentEnd, appointmentSubject, appointmentLocation, appointmentBody, appointmentCategory, appointmentAttachment, skipReminder, reminderDueByDate, reminderMinutesBeforeStart, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives only through the exchangeCreateAppointmentCompleted
        ''' event, on the synchronization context captured by InvokeAsync, such as a UI thread.
        ''' </summary>
        Public Overloads Sub exchangeCreateAppointmentAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal appointmentStart As Date, ByVal appointmentEnd As Date, ByVal appointmentSubject As String, ByVal appointmentLocation As String, ByVal appointmentBody As String, ByVal appointmentCategory As String, ByVal appointmentAttachment As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer, ByVal userState As Object)
            ' The delegate is built once and then reused, so every async call of this operation
            ' shares the same callback; only userState tells the calls apart.
            If (Me.exchangeCreateAppointmentOperationCompleted Is Nothing) Then
                Me.exchangeCreateAppointmentOperationCompleted = AddressOf Me.OnexchangeCreateAppointmentOperationCompleted
            End If
            ' InvokeAsync matches this array to the operation's parameters by position, so the
            ' order must match the declared parameter list. A Date cannot be Nothing: a caller
            ' passing Nothing for reminderDueByDate still sends 0001-01-01, even when skipReminder
            ' is True.
            Me.InvokeAsync("exchangeCreateAppointment", New Object() {webserviceKey, userId, appointmentStart, appointmentEnd, appointmentSubject, appointmentLocation, appointmentBody, appointmentCategory, appointmentAttachment, skipReminder, reminderDueByDate, reminderMinutesBeforeStart}, Me.exchangeCreateAppointmentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this when the request ends, whether it succeeded, failed or was
        ''' cancelled; arg carries the outcome.
        ''' </summary>
        Private Sub OnexchangeCreateAppointmentOperationCompleted(ByVal arg As Object)
            ' exchangeCreateAppointmentCompletedEvent is the hidden field Visual Basic creates for
            ' the event. It is Nothing while no handler is attached, and then the event args are
            ' never built and the result is discarded.
            If (Not (Me.exchangeCreateAppointmentCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync always handing its callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. A failure
                ' shows up in Error and is not thrown here, so handlers must check Error and
                ' Cancelled before using Results.
                RaiseEvent exchangeCreateAppointmentCompleted(Me, New exchangeCreateAppointmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped literal style means the request body is one element named after the operation,
        ''' in the given namespace, with one child element per parameter. The children are named
        ''' exactly as the VB parameters, so renaming a parameter changes what the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeDeleteItem", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeDeleteItem(ByVal webserviceKey As String, ByVal itemId As String) As String
            ' Blocks the calling thread until the response arrives or Timeout elapses. A SOAP
            ' fault from the service is thrown as a SoapException, and a transport failure is
            ' thrown as a WebException.
            Dim results() As Object = Me.Invoke("exchangeDeleteItem", New Object() {webserviceKey, itemId})
            ' results(0) holds the deserialized return value. CType turns a missing or empty
            ' response into Nothing rather than throwing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub exchangeDeleteItemAsync(ByVal webserviceKey As String, ByVal itemId As String)
            Me.exchangeDeleteItemAsync(webserviceKey, itemId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The string passed to InvokeAsync must equal the attributed operation's name, because the
        ''' SOAP metadata is looked up by that name.
        ''' </summary>
        Public Overloads Sub exchangeDeleteItemAsync(ByVal webserviceKey As String, ByVal itemId As String, ByVal userState As Object)
            ' Lazily binds the delete callback, which is then shared by all later delete calls on
            ' this instance.
            If (Me.exchangeDeleteItemOperationCompleted Is Nothing) Then
                Me.exchangeDeleteItemOperationCompleted = AddressOf Me.OnexchangeDeleteItemOperationCompleted
            End If
            ' Only webserviceKey and itemId are sent; no userId travels with a delete, unlike
            ' exchangeCheckItem and exchangeGetItem.
            Me.InvokeAsync("exchangeDeleteItem", New Object() {webserviceKey, itemId}, Me.exchangeDeleteItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for deletes; it follows the same pattern as the other callbacks in this
        ''' class.
        ''' </summary>
        Private Sub OnexchangeDeleteItemOperationCompleted(ByVal arg As Object)
            ' With no handler attached, a finished delete leaves no trace, including any Error it
            ' carried.
            If (Not (Me.exchangeDeleteItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object given to exchangeDeleteItemAsync, or Nothing when the
                ' short overload was used.
                RaiseEvent exchangeDeleteItemCompleted(Me, New exchangeDeleteItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reminder parameters here are spelled ReminderDueByDate and
        ''' ReminderMinutesBeforeStart. XML names are case-sensitive, so these elements differ from
        ''' the lower-case reminderDueByDate used by the appointment and update operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeCreateTask", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeCreateTask(ByVal webserviceKey As String, ByVal userId As Integer, ByVal taskStart As Date, ByVal taskEnd As Date, ByVal taskSubject As String, ByVal taskLocation As String, ByVal taskBody As String, ByVal taskCategory As String, ByVal taskAttachment As String, ByVal taskCompanies As String, ByVal taskBillingInfo As String, ByVal taskCompleted As Date, ByVal skipReminder As Boolean, ByVal ReminderDueByDate As Date, ByVal ReminderMinutesBeforeStart As Integer) As String
            ' Fifteen values in declared order: taskCompanies and taskBillingInfo sit between
            ' taskAttachment and taskCompleted, and the three reminder values come last.
            Dim results() As Object = Me.Invoke("exchangeCreateTask", New Object() {webserviceKey, userId, taskStart, taskEnd, taskSubject, taskLocation, taskBody, taskCategory, taskAttachment, taskCompanies, taskBillingInfo, taskCompleted, skipReminder, ReminderDueByDate, ReminderMinutesBeforeStart})
            ' The reply is returned as the service sends it; no parsing or check is done here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState; the full overload below does the work.
        ''' </summary>
        Public Overloads Sub exchangeCreateTaskAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal taskStart As Date, ByVal taskEnd As Date, ByVal taskSubject As String, ByVal taskLocation As String, ByVal taskBody As String, ByVal taskCategory As String, ByVal taskAttachment As String, ByVal taskCompanies As String, ByVal taskBillingInfo As String, ByVal taskCompleted As Date, ByVal skipReminder As Boolean, ByVal ReminderDueByDate As Date, ByVal ReminderMinutesBeforeStart As Integer)
            Me.exchangeCreateTaskAsync(webserviceKey, userId, taskStart, taskEnd, taskSubject, taskLocation, taskBody, taskCategory, taskAttachment, taskCompanies, taskBillingInfo, taskCompleted, skipReminder, ReminderDueByDate, ReminderMinutesBeforeStart, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same parameter list as exchangeCreateTask plus userState; the two must stay in step,
        ''' since both are matched to one operation.
        ''' </summary>
        Public Overloads Sub exchangeCreateTaskAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal taskStart As Date, ByVal taskEnd As Date, ByVal taskSubject As String, ByVal taskLocation As String, ByVal taskBody As String, ByVal taskCategory As String, ByVal taskAttachment As String, ByVal taskCompanies As String, ByVal taskBillingInfo As String, ByVal taskCompleted As Date, ByVal skipReminder As Boolean, ByVal ReminderDueByDate As Date, ByVal ReminderMinutesBeforeStart As Integer, ByVal userState As Object)
            ' The callback field is checked and set without a lock, so it is filled in by
            ' whichever async call comes first.
            If (Me.exchangeCreateTaskOperationCompleted Is Nothing) Then
                Me.exchangeCreateTaskOperationCompleted = AddressOf Me.OnexchangeCreateTaskOperationCompleted
            End If
            ' taskCompleted is a Date and is always sent. A task with no completion date still
            ' carries whatever default the caller passes, for example 0001-01-01 from Nothing.
            Me.InvokeAsync("exchangeCreateTask", New Object() {webserviceKey, userId, taskStart, taskEnd, taskSubject, taskLocation, taskBody, taskCategory, taskAttachment, taskCompanies, taskBillingInfo, taskCompleted, skipReminder, ReminderDueByDate, ReminderMinutesBeforeStart}, Me.exchangeCreateTaskOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the generic completion data into the task-specific event arguments.
        ''' </summary>
        Private Sub OnexchangeCreateTaskOperationCompleted(ByVal arg As Object)
            ' The result is dropped silently when no handler is attached.
            If (Not (Me.exchangeCreateTaskCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run on the context captured when exchangeCreateTaskAsync was called,
                ' not on a network thread.
                RaiseEvent exchangeCreateTaskCompleted(Me, New exchangeCreateTaskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' itemId is the tenth parameter, between appointmentAttachment and skipReminder. Callers
        ''' moving from exchangeCreateAppointment must insert it at that position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeUpdateAppointment", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeUpdateAppointment(ByVal webserviceKey As String, ByVal userId As Integer, ByVal appointmentStart As Date, ByVal appointmentEnd As Date, ByVal appointmentSubject As String, ByVal appointmentLocation As String, ByVal appointmentBody As String, ByVal appointmentCategory As String, ByVal appointmentAttachment As String, ByVal itemId As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer) As String
            ' Thirteen values, matching the declared order; a value moved in this array goes into
            ' the wrong element on the wire.
            Dim results() As Object = Me.Invoke("exchangeUpdateAppointment", New Object() {webserviceKey, userId, appointmentStart, appointmentEnd, appointmentSubject, appointmentLocation, appointmentBody, appointmentCategory, appointmentAttachment, itemId, skipReminder, reminderDueByDate, reminderMinutesBeforeStart})
            ' Returns results(0) as a String, or Nothing when the response has no value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub exchangeUpdateAppointmentAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal appointmentStart As Date, ByVal appointmentEnd As Date, ByVal appointmentSubject As String, ByVal appointmentLocation As String, ByVal appointmentBody As String, ByVal appointmentCategory As String, ByVal appointmentAttachment As String, ByVal itemId As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer)
            Me.exchangeUpdateAppointmentAsync(webserviceKey, userId, appointmentStart, appointmentEnd, appointmentSubject, appointmentLocation, appointmentBody, appointmentCategory, appointmentAttachment, itemId, skipReminder, reminderDueByDate, reminderMinutesBeforeStart, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same values as the blocking exchangeUpdateAppointment, but without waiting.
        ''' </summary>
        Public Overloads Sub exchangeUpdateAppointmentAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal appointmentStart As Date, ByVal appointmentEnd As Date, ByVal appointmentSubject As String, ByVal appointmentLocation As String, ByVal appointmentBody As String, ByVal appointmentCategory As String, ByVal appointmentAttachment As String, ByVal itemId As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer, ByVal userState As Object)
            ' Created on the first async update and kept for the lifetime of this instance.
            If (Me.exchangeUpdateAppointmentOperationCompleted Is Nothing) Then
                Me.exchangeUpdateAppointmentOperationCompleted = AddressOf Me.OnexchangeUpdateAppointmentOperationCompleted
            End If
            ' The itemId position must agree with the blocking method's parameter list, because
            ' both use the same operation metadata.
            Me.InvokeAsync("exchangeUpdateAppointment", New Object() {webserviceKey, userId, appointmentStart, appointmentEnd, appointmentSubject, appointmentLocation, appointmentBody, appointmentCategory, appointmentAttachment, itemId, skipReminder, reminderDueByDate, reminderMinutesBeforeStart}, Me.exchangeUpdateAppointmentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for appointment updates.
        ''' </summary>
        Private Sub OnexchangeUpdateAppointmentOperationCompleted(ByVal arg As Object)
            ' The check reads the event's hidden field at completion time, so a handler attached
            ' after the call starts but before it ends still receives the result.
            If (Not (Me.exchangeUpdateAppointmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set, not thrown, when the update failed on the server or on the
                ' network.
                RaiseEvent exchangeUpdateAppointmentCompleted(Me, New exchangeUpdateAppointmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sixteen parameters: itemId follows taskCompleted here, while exchangeUpdateAppointment
        ''' puts itemId after the attachment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeUpdateTask", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeUpdateTask(ByVal webserviceKey As String, ByVal userId As Integer, ByVal taskStart As Date, ByVal taskEnd As Date, ByVal taskSubject As String, ByVal taskLocation As String, ByVal taskBody As String, ByVal taskCategory As String, ByVal taskAttachment As String, ByVal taskCompanies As String, ByVal taskBillingInfo As String, ByVal taskCompleted As Date, ByVal itemId As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer) As String
            ' Order is the create-task order with itemId inserted after taskCompleted.
            Dim results() As Object = Me.Invoke("exchangeUpdateTask", New Object() {webserviceKey, userId, taskStart, taskEnd, taskSubject, taskLocation, taskBody, taskCategory, taskAttachment, taskCompanies, taskBillingInfo, taskCompleted, itemId, skipReminder, reminderDueByDate, reminderMinutesBeforeStart})
            ' The service reply is passed back unchanged as a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short overload: Nothing as userState.
        ''' </summary>
        Public Overloads Sub exchangeUpdateTaskAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal taskStart As Date, ByVal taskEnd As Date, ByVal taskSubject As String, ByVal taskLocation As String, ByVal taskBody As String, ByVal taskCategory As String, ByVal taskAttachment As String, ByVal taskCompanies As String, ByVal taskBillingInfo As String, ByVal taskCompleted As Date, ByVal itemId As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer)
            Me.exchangeUpdateTaskAsync(webserviceKey, userId, taskStart, taskEnd, taskSubject, taskLocation, taskBody, taskCategory, taskAttachment, taskCompanies, taskBillingInfo, taskCompleted, itemId, skipReminder, reminderDueByDate, reminderMinutesBeforeStart, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same sixteen values plus userState.
        ''' </summary>
        Public Overloads Sub exchangeUpdateTaskAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal taskStart As Date, ByVal taskEnd As Date, ByVal taskSubject As String, ByVal taskLocation As String, ByVal taskBody As String, ByVal taskCategory As String, ByVal taskAttachment As String, ByVal taskCompanies As String, ByVal taskBillingInfo As String, ByVal taskCompleted As Date, ByVal itemId As String, ByVal skipReminder As Boolean, ByVal reminderDueByDate As Date, ByVal reminderMinutesBeforeStart As Integer, ByVal userState As Object)
            ' One shared callback per operation; calls are told apart only by userState.
            If (Me.exchangeUpdateTaskOperationCompleted Is Nothing) Then
                Me.exchangeUpdateTaskOperationCompleted = AddressOf Me.OnexchangeUpdateTaskOperationCompleted
            End If
            ' A second call with the same non-Nothing userState while the first is still running
            ' is rejected by InvokeAsync.
            Me.InvokeAsync("exchangeUpdateTask", New Object() {webserviceKey, userId, taskStart, taskEnd, taskSubject, taskLocation, taskBody, taskCategory, taskAttachment, taskCompanies, taskBillingInfo, taskCompleted, itemId, skipReminder, reminderDueByDate, reminderMinutesBeforeStart}, Me.exchangeUpdateTaskOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises exchangeUpdateTaskCompleted once per finished request.
        ''' </summary>
        Private Sub OnexchangeUpdateTaskOperationCompleted(ByVal arg As Object)
            ' No handler means no event args are created and the result is lost.
            If (Not (Me.exchangeUpdateTaskCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True when the call was stopped with CancelAsync and its userState.
                RaiseEvent exchangeUpdateTaskCompleted(Me, New exchangeUpdateTaskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same three values as exchangeGetItem but returns a String rather than an
        ''' Object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeCheckItem", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeCheckItem(ByVal webserviceKey As String, ByVal userId As Integer, ByVal itemId As String) As String
            ' Sends key, user id and item id in that order.
            Dim results() As Object = Me.Invoke("exchangeCheckItem", New Object() {webserviceKey, userId, itemId})
            ' CType gives Nothing when the response carries no value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub exchangeCheckItemAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal itemId As String)
            Me.exchangeCheckItemAsync(webserviceKey, userId, itemId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns immediately; the answer comes through exchangeCheckItemCompleted.
        ''' </summary>
        Public Overloads Sub exchangeCheckItemAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal itemId As String, ByVal userState As Object)
            ' The delegate is created on first use and reused afterwards.
            If (Me.exchangeCheckItemOperationCompleted Is Nothing) Then
                Me.exchangeCheckItemOperationCompleted = AddressOf Me.OnexchangeCheckItemOperationCompleted
            End If
            ' Same three values as the blocking check.
            Me.InvokeAsync("exchangeCheckItem", New Object() {webserviceKey, userId, itemId}, Me.exchangeCheckItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for item checks.
        ''' </summary>
        Private Sub OnexchangeCheckItemOperationCompleted(ByVal arg As Object)
            ' Skips all work when nobody listens.
            If (Not (Me.exchangeCheckItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should read Error before trusting Results.
                RaiseEvent exchangeCheckItemCompleted(Me, New exchangeCheckItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared As Object: the response element is left to the XML serializer, so the runtime
        ''' type of the result depends on what the service returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeGetItem", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeGetItem(ByVal webserviceKey As String, ByVal userId As Integer, ByVal itemId As String) As Object
            ' Same request shape as exchangeCheckItem: key, user id, item id.
            Dim results() As Object = Me.Invoke("exchangeGetItem", New Object() {webserviceKey, userId, itemId})
            ' No conversion is applied. Unlike the other operations, callers must test or cast the
            ' returned object themselves.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub exchangeGetItemAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal itemId As String)
            Me.exchangeGetItemAsync(webserviceKey, userId, itemId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of exchangeGetItem; its result is the same untyped value.
        ''' </summary>
        Public Overloads Sub exchangeGetItemAsync(ByVal webserviceKey As String, ByVal userId As Integer, ByVal itemId As String, ByVal userState As Object)
            ' Lazily sets the shared callback for item reads.
            If (Me.exchangeGetItemOperationCompleted Is Nothing) Then
                Me.exchangeGetItemOperationCompleted = AddressOf Me.OnexchangeGetItemOperationCompleted
            End If
            ' The operation name string must match exchangeGetItem exactly, or InvokeAsync cannot
            ' find the operation.
            Me.InvokeAsync("exchangeGetItem", New Object() {webserviceKey, userId, itemId}, Me.exchangeGetItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for item reads.
        ''' </summary>
        Private Sub OnexchangeGetItemOperationCompleted(ByVal arg As Object)
            ' Dropped silently without a handler.
            If (Not (Me.exchangeGetItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) here is the same untyped object the blocking call returns.
                RaiseEvent exchangeGetItemCompleted(Me, New exchangeGetItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the item operations above, this one sends userName, userPassword and userLanguage
        ''' instead of a userId, plus a mailbox name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/exchangeGetItemIDByEntryID", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exchangeGetItemIDByEntryID(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal itemId As String, ByVal itemMailBox As String) As String
            ' Six values in declared order; the password travels as a plain element in the SOAP
            ' body, protected only by whatever transport the endpoint URL uses.
            Dim results() As Object = Me.Invoke("exchangeGetItemIDByEntryID", New Object() {webserviceKey, userName, userPassword, userLanguage, itemId, itemMailBox})
            ' Returns the service's answer as a String, or Nothing when it is empty.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub exchangeGetItemIDByEntryIDAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal itemId As String, ByVal itemMailBox As String)
            Me.exchangeGetItemIDByEntryIDAsync(webserviceKey, userName, userPassword, userLanguage, itemId, itemMailBox, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the id lookup; it takes the same six values plus userState.
        ''' </summary>
        Public Overloads Sub exchangeGetItemIDByEntryIDAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal itemId As String, ByVal itemMailBox As String, ByVal userState As Object)
            ' Shared callback, created on the first async lookup.
            If (Me.exchangeGetItemIDByEntryIDOperationCompleted Is Nothing) Then
                Me.exchangeGetItemIDByEntryIDOperationCompleted = AddressOf Me.OnexchangeGetItemIDByEntryIDOperationCompleted
            End If
            ' Same order as the blocking call: key, name, password, language, item id, mailbox.
            Me.InvokeAsync("exchangeGetItemIDByEntryID", New Object() {webserviceKey, userName, userPassword, userLanguage, itemId, itemMailBox}, Me.exchangeGetItemIDByEntryIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for id lookups.
        ''' </summary>
        Private Sub OnexchangeGetItemIDByEntryIDOperationCompleted(ByVal arg As Object)
            ' No handler attached means the result is discarded.
            If (Not (Me.exchangeGetItemIDByEntryIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState comes back unchanged, so the caller can match the reply to its
                ' request.
                RaiseEvent exchangeGetItemIDByEntryIDCompleted(Me, New exchangeGetItemIDByEntryIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the key, user name and password, and returns the service's reply as a single
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getO365Credentials", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getO365Credentials(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String) As String
            ' The three values go as separate elements under the wrapped getO365Credentials
            ' element.
            Dim results() As Object = Me.Invoke("getO365Credentials", New Object() {webserviceKey, userName, userPassword})
            ' Nothing when the response carries no value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub getO365CredentialsAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String)
            Me.getO365CredentialsAsync(webserviceKey, userName, userPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form; the reply is delivered through getO365CredentialsCompleted.
        ''' </summary>
        Public Overloads Sub getO365CredentialsAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userState As Object)
            ' Created once and then reused for every later call.
            If (Me.getO365CredentialsOperationCompleted Is Nothing) Then
                Me.getO365CredentialsOperationCompleted = AddressOf Me.OngetO365CredentialsOperationCompleted
            End If
            ' Same three values, in the same order as the blocking call.
            Me.InvokeAsync("getO365Credentials", New Object() {webserviceKey, userName, userPassword}, Me.getO365CredentialsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the credentials request.
        ''' </summary>
        Private Sub OngetO365CredentialsOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no handler is attached.
            If (Not (Me.getO365CredentialsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors reach the handler through Error rather than as a thrown exception.
                RaiseEvent getO365CredentialsCompleted(Me, New getO365CredentialsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base64Binary data type makes the serializer send CLIFile as base64 text, which is
        ''' four characters per three bytes. A 300,000-byte file becomes 400,000 characters in one
        ''' request, plus the envelope.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveElbeTro", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveElbeTro(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte) As String
            ' The whole array goes in one message, so its size is bounded by the request limits of
            ' the client and the server.
            Dim results() As Object = Me.Invoke("saveElbeTro", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile})
            ' Returns the service's reply as a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveElbeTroAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte)
            Me.saveElbeTroAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async overloads have no XmlElementAttribute; the encoding comes from the blocking
        ''' saveElbeTro, whose metadata InvokeAsync uses.
        ''' </summary>
        Public Overloads Sub saveElbeTroAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal userState As Object)
            ' One shared callback for all async uploads on this instance.
            If (Me.saveElbeTroOperationCompleted Is Nothing) Then
                Me.saveElbeTroOperationCompleted = AddressOf Me.OnsaveElbeTroOperationCompleted
            End If
            ' The byte array is passed by reference; changing it before the request is serialized
            ' can change what is sent.
            Me.InvokeAsync("saveElbeTro", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile}, Me.saveElbeTroOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for uploads.
        ''' </summary>
        Private Sub OnsaveElbeTroOperationCompleted(ByVal arg As Object)
            ' An upload finishing with no handler attached reports nothing, even on failure.
            If (Not (Me.saveElbeTroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed on unchanged.
                RaiseEvent saveElbeTroCompleted(Me, New saveElbeTroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same signature and encoding as saveElbeTro; only the operation name and action URI
        ''' differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIExcel", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIExcel(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte) As String
            ' Same single-request rule as saveElbeTro: the spreadsheet bytes are sent whole as
            ' base64, with no slicing.
            Dim results() As Object = Me.Invoke("saveCLIExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile})
            ' The reply is returned as a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveCLIExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte)
            Me.saveCLIExcelAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of saveCLIExcel.
        ''' </summary>
        Public Overloads Sub saveCLIExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal userState As Object)
            ' The callback field is set on first use and then kept.
            If (Me.saveCLIExcelOperationCompleted Is Nothing) Then
                Me.saveCLIExcelOperationCompleted = AddressOf Me.OnsaveCLIExcelOperationCompleted
            End If
            ' Same five values as the blocking call.
            Me.InvokeAsync("saveCLIExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile}, Me.saveCLIExcelOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for spreadsheet uploads.
        ''' </summary>
        Private Sub OnsaveCLIExcelOperationCompleted(ByVal arg As Object)
            ' With no listener, the outcome is discarded.
            If (Not (Me.saveCLIExcelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Error, since a failed upload is not thrown here.
                RaiseEvent saveCLIExcelCompleted(Me, New saveCLIExcelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as saveCLIExcel, aimed at the saveCLIMail operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIMail", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIMail(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte) As String
            ' Same single-request rule as saveElbeTro: the mail bytes are sent whole as base64,
            ' with no slicing.
            Dim results() As Object = Me.Invoke("saveCLIMail", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile})
            ' Returns the reply as a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveCLIMailAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte)
            Me.saveCLIMailAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of saveCLIMail.
        ''' </summary>
        Public Overloads Sub saveCLIMailAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal userState As Object)
            ' Lazily binds the mail-upload callback.
            If (Me.saveCLIMailOperationCompleted Is Nothing) Then
                Me.saveCLIMailOperationCompleted = AddressOf Me.OnsaveCLIMailOperationCompleted
            End If
            ' Same five values as the blocking saveCLIMail.
            Me.InvokeAsync("saveCLIMail", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile}, Me.saveCLIMailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for mail uploads.
        ''' </summary>
        Private Sub OnsaveCLIMailOperationCompleted(ByVal arg As Object)
            ' Dropped when no handler is attached.
            If (Not (Me.saveCLIMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState identifies which mail upload finished.
                RaiseEvent saveCLIMailCompleted(Me, New saveCLIMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds identifier, amountOfSlices and currentSlice after the file bytes. The proxy does no
        ''' splitting or counting itself: each call sends exactly the bytes and slice numbers the
        ''' caller gives it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveElbeTroV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveElbeTroV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' Eight values in declared order; the three slice fields follow CLIFile.
            Dim results() As Object = Me.Invoke("saveElbeTroV2", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice})
            ' One String reply per call, so a multi-slice upload gets one reply for each slice it
            ' sends.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState; a caller sending several slices at once cannot then tell
        ''' the completions apart.
        ''' </summary>
        Public Overloads Sub saveElbeTroV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            Me.saveElbeTroV2Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts one slice's upload and returns at once, so the order in which slices finish is
        ''' not controlled here.
        ''' </summary>
        Public Overloads Sub saveElbeTroV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' Created on the first async slice and shared by every later slice.
            If (Me.saveElbeTroV2OperationCompleted Is Nothing) Then
                Me.saveElbeTroV2OperationCompleted = AddressOf Me.OnsaveElbeTroV2OperationCompleted
            End If
            ' Slices sent concurrently need distinct userState objects, since InvokeAsync refuses
            ' a second pending call with the same non-Nothing userState.
            Me.InvokeAsync("saveElbeTroV2", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice}, Me.saveElbeTroV2OperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
