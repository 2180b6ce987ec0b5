' Client-side SOAP calls for a remote service, built on SoapHttpClientProtocol, covering agenda
' items keyed by an exchange id, login checks, user id lookup, task logs, matters and their
' folders, document locks and a version query. Each operation has the same layout: a blocking
' function packs its arguments into an object array for Invoke and casts the first result element;
' an Async overload without userState forwards Nothing; the Async overload with userState creates
' a per-operation callback delegate field once, then starts InvokeAsync; and a private
' On...OperationCompleted callback wraps the outcome in typed event args and raises that
' operation's Completed event. The delegate fields and Completed events are the only shared state,
' one pair per operation. Most calls send webserviceKey, userName and userPassword as their first
' three values, and all but checkLogin follow them with userLanguage.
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
        
        ''' <summary>
        ''' Runs as the completion callback that deleteAgendaByExchangeIdAsync hands to InvokeAsync.
        ''' The base class reports a failure or cancellation through Error and Cancelled here
        ''' instead of throwing, so a handler must check those before reading a result.
        ''' </summary>
        Private Sub OndeleteAgendaByExchangeIdOperationCompleted(ByVal arg As Object)
            ' The Event suffix names the backing field VB generates for the event; it is Nothing
            ' while no handler is attached, and then the result is simply dropped.
            If (Not (Me.deleteAgendaByExchangeIdCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes an InvokeCompletedEventArgs to its callback, so this
                ' cast holds; any other object would throw InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on with the error, cancel flag and the
                ' caller's userState, so the handler can match the completion to the call that
                ' started it.
                RaiseEvent deleteAgendaByExchangeIdCompleted(Me, New deleteAgendaByExchangeIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped binding: the request becomes one wrapper element named after
        ''' the operation in the request namespace, with each parameter as a child element in
        ''' declaration order, and the attribute's first argument is the SOAPAction header value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateAgendaByExchangeId", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateAgendaByExchangeId(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer) As String
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' equal the function name exactly. The array must list the values in the same order as
            ' the parameters. The call blocks until the response arrives, and a SOAP fault
            ' surfaces as an exception.
            Dim results() As Object = Me.Invoke("updateAgendaByExchangeId", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio})
            ' Element zero of the results holds the deserialized return value; it is cast to
            ' String because that is the declared return type.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with userState set to Nothing; a caller running several of these calls at once
        ''' should use the other overload and pass a distinct state object to tell the completions
        ''' apart.
        ''' </summary>
        Public Overloads Sub updateAgendaByExchangeIdAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer)
            Me.updateAgendaByExchangeIdAsync(webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, Nothing)
        End Sub
        
        Public Overloads Sub updateAgendaByExchangeIdAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal userState As Object)
            ' The delegate is built on the first async call only and kept in the field, so later
            ' calls reuse the same instance instead of allocating a new one each time.
            If (Me.updateAgendaByExchangeIdOperationCompleted Is Nothing) Then
                Me.updateAgendaByExchangeIdOperationCompleted = AddressOf Me.OnupdateAgendaByExchangeIdOperationCompleted
            End If
            ' InvokeAsync returns at once; when the request finishes, the stored callback runs
            ' through the synchronization context captured here, which in a UI program means the
            ' calling thread.
            Me.InvokeAsync("updateAgendaByExchangeId", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio}, Me.updateAgendaByExchangeIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for updateAgendaByExchangeIdAsync. A handler attached after the
        ''' request finishes does not receive its result, because the event is raised only once.
        ''' </summary>
        Private Sub OnupdateAgendaByExchangeIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateAgendaByExchangeIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded unchanged; the typed args object, not this callback,
                ' decides how element zero is exposed to the handler.
                RaiseEvent updateAgendaByExchangeIdCompleted(Me, New updateAgendaByExchangeIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V2 is a separate SOAP action, so the server must offer it; its request differs from
        ''' updateAgendaByExchangeId only by the trailing location string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateAgendaByExchangeIdV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateAgendaByExchangeIdV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String) As String
            ' Same ten leading values as updateAgendaByExchangeId, then location as the eleventh;
            ' moving it would bind the value to the wrong request element.
            Dim results() As Object = Me.Invoke("updateAgendaByExchangeIdV2", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without userState; it forwards Nothing so both V2 entry points share one code
        ''' path.
        ''' </summary>
        Public Overloads Sub updateAgendaByExchangeIdV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String)
            Me.updateAgendaByExchangeIdV2Async(webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, Nothing)
        End Sub
        
        Public Overloads Sub updateAgendaByExchangeIdV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal userState As Object)
            ' The V2 delegate field is separate from the first version's, so completions of the
            ' two versions raise separate events and never cross.
            If (Me.updateAgendaByExchangeIdV2OperationCompleted Is Nothing) Then
                Me.updateAgendaByExchangeIdV2OperationCompleted = AddressOf Me.OnupdateAgendaByExchangeIdV2OperationCompleted
            End If
            ' The value array repeats the synchronous V2 call exactly, so blocking and async
            ' requests produce the same request body.
            Me.InvokeAsync("updateAgendaByExchangeIdV2", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location}, Me.updateAgendaByExchangeIdV2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the V2 async call; raises only
        ''' updateAgendaByExchangeIdV2Completed.
        ''' </summary>
        Private Sub OnupdateAgendaByExchangeIdV2OperationCompleted(ByVal arg As Object)
            If (Not (Me.updateAgendaByExchangeIdV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateAgendaByExchangeIdV2Completed(Me, New updateAgendaByExchangeIdV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V3 extends V2 by a trailing timeZone integer after location; the value is sent as given,
        ''' with no conversion on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateAgendaByExchangeIdV3", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateAgendaByExchangeIdV3(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal timeZone As Integer) As String
            ' Twelve values: the ten shared agenda fields, then location, then timeZone.
            Dim results() As Object = Me.Invoke("updateAgendaByExchangeIdV3", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, timeZone})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the userState overload with Nothing.
        ''' </summary>
        Public Overloads Sub updateAgendaByExchangeIdV3Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal timeZone As Integer)
            Me.updateAgendaByExchangeIdV3Async(webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, timeZone, Nothing)
        End Sub
        
        Public Overloads Sub updateAgendaByExchangeIdV3Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal timeZone As Integer, ByVal userState As Object)
            ' The delegate for V3 is also created lazily and only once, just like the other
            ' operations.
            If (Me.updateAgendaByExchangeIdV3OperationCompleted Is Nothing) Then
                Me.updateAgendaByExchangeIdV3OperationCompleted = AddressOf Me.OnupdateAgendaByExchangeIdV3OperationCompleted
            End If
            ' Packs the same twelve values as the blocking V3 call, in the same order.
            Me.InvokeAsync("updateAgendaByExchangeIdV3", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, timeZone}, Me.updateAgendaByExchangeIdV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the V3 async call; it is skipped when nothing subscribes to
        ''' updateAgendaByExchangeIdV3Completed.
        ''' </summary>
        Private Sub OnupdateAgendaByExchangeIdV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.updateAgendaByExchangeIdV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateAgendaByExchangeIdV3Completed(Me, New updateAgendaByExchangeIdV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V4 is not a superset of V3: it drops timeZone and adds body and isTeams after location,
        ''' so moving a caller from V3 to V4 means removing the time zone argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateAgendaByExchangeIdV4", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateAgendaByExchangeIdV4(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal body As String, ByVal isTeams As Boolean) As String
            ' Thirteen values: the ten shared agenda fields, location, body, then the isTeams
            ' Boolean.
            Dim results() As Object = Me.Invoke("updateAgendaByExchangeIdV4", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, body, isTeams})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub updateAgendaByExchangeIdV4Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal body As String, ByVal isTeams As Boolean)
            ' Forwards with userState set to Nothing.
            Me.updateAgendaByExchangeIdV4Async(webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, body, isTeams, Nothing)
        End Sub
        
        Public Overloads Sub updateAgendaByExchangeIdV4Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal body As String, ByVal isTeams As Boolean, ByVal userState As Object)
            ' Lazily stores the V4 callback delegate once per client instance.
            If (Me.updateAgendaByExchangeIdV4OperationCompleted Is Nothing) Then
                Me.updateAgendaByExchangeIdV4OperationCompleted = AddressOf Me.OnupdateAgendaByExchangeIdV4OperationCompleted
            End If
            ' The array must match the blocking V4 call element for element; isTeams stays last.
            Me.InvokeAsync("updateAgendaByExchangeIdV4", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, body, isTeams}, Me.updateAgendaByExchangeIdV4OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the V4 async call.
        ''' </summary>
        Private Sub OnupdateAgendaByExchangeIdV4OperationCompleted(ByVal arg As Object)
            If (Not (Me.updateAgendaByExchangeIdV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateAgendaByExchangeIdV4Completed(Me, New updateAgendaByExchangeIdV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' checkLogin takes only the three credential values and no userLanguage, unlike the other
        ''' operations here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/checkLogin", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkLogin(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String) As String
            ' Three-element array, one per parameter; the result comes back as a String.
            Dim results() As Object = Me.Invoke("checkLogin", New Object() {webserviceKey, userName, userPassword})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub checkLoginAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String)
            ' Forwards with userState Nothing.
            Me.checkLoginAsync(webserviceKey, userName, userPassword, Nothing)
        End Sub
        
        Public Overloads Sub checkLoginAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userState As Object)
            ' One checkLogin delegate is kept for the life of the client.
            If (Me.checkLoginOperationCompleted Is Nothing) Then
                Me.checkLoginOperationCompleted = AddressOf Me.OncheckLoginOperationCompleted
            End If
            ' Sends the same three credential values as the blocking call.
            Me.InvokeAsync("checkLogin", New Object() {webserviceKey, userName, userPassword}, Me.checkLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for checkLoginAsync; a handler should check Error before reading the
        ''' login result.
        ''' </summary>
        Private Sub OncheckLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkLoginCompleted(Me, New checkLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer instead of a String, so the callback's typed args and this function
        ''' both unbox element zero.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCICUserId", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCICUserId(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer) As Integer
            Dim results() As Object = Me.Invoke("getCICUserId", New Object() {webserviceKey, userName, userPassword, userLanguage})
            ' CType unboxes the deserialized integer; for example, a response element holding 42
            ' returns 42.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getCICUserIdAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer)
            ' Forwards with userState Nothing.
            Me.getCICUserIdAsync(webserviceKey, userName, userPassword, userLanguage, Nothing)
        End Sub
        
        Public Overloads Sub getCICUserIdAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal userState As Object)
            ' Creates the getCICUserId callback delegate on first use only.
            If (Me.getCICUserIdOperationCompleted Is Nothing) Then
                Me.getCICUserIdOperationCompleted = AddressOf Me.OngetCICUserIdOperationCompleted
            End If
            ' Four values: credentials plus userLanguage, in the same order as the blocking call.
            Me.InvokeAsync("getCICUserId", New Object() {webserviceKey, userName, userPassword, userLanguage}, Me.getCICUserIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for getCICUserIdAsync.
        ''' </summary>
        Private Sub OngetCICUserIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCICUserIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCICUserIdCompleted(Me, New getCICUserIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response is a serialized DataSet, so the caller gets its tables and rows back as a
        ''' DataSet; the type integer is passed to the server unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroTaskLog", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroTaskLog(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("getElbeTroTaskLog", New Object() {webserviceKey, userName, userPassword, userLanguage, type})
            ' The cast assumes the serializer produced a DataSet for element zero, which the
            ' declared return type tells it to do.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getElbeTroTaskLogAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer)
            ' Forwards with userState Nothing.
            Me.getElbeTroTaskLogAsync(webserviceKey, userName, userPassword, userLanguage, type, Nothing)
        End Sub
        
        Public Overloads Sub getElbeTroTaskLogAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal userState As Object)
            ' The task log delegate is created once and then reused by every later call.
            If (Me.getElbeTroTaskLogOperationCompleted Is Nothing) Then
                Me.getElbeTroTaskLogOperationCompleted = AddressOf Me.OngetElbeTroTaskLogOperationCompleted
            End If
            ' type is the fifth value, after userLanguage, and must stay in that place to match
            ' getElbeTroTaskLog.
            Me.InvokeAsync("getElbeTroTaskLog", New Object() {webserviceKey, userName, userPassword, userLanguage, type}, Me.getElbeTroTaskLogOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for getElbeTroTaskLogAsync.
        ''' </summary>
        Private Sub OngetElbeTroTaskLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.getElbeTroTaskLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getElbeTroTaskLogCompleted(Me, New getElbeTroTaskLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Boolean, so a handler or caller reads success from the value, while faults
        ''' arrive as exceptions or through Error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/deleteElbeTroTaskLogItem", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteElbeTroTaskLogItem(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal taskLogId As Integer) As Boolean
            ' Five values; taskLogId follows userLanguage.
            Dim results() As Object = Me.Invoke("deleteElbeTroTaskLogItem", New Object() {webserviceKey, userName, userPassword, userLanguage, taskLogId})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub deleteElbeTroTaskLogItemAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal taskLogId As Integer)
            ' Forwards with userState Nothing.
            Me.deleteElbeTroTaskLogItemAsync(webserviceKey, userName, userPassword, userLanguage, taskLogId, Nothing)
        End Sub
        
        Public Overloads Sub deleteElbeTroTaskLogItemAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal taskLogId As Integer, ByVal userState As Object)
            ' Creates the delete callback delegate on first use.
            If (Me.deleteElbeTroTaskLogItemOperationCompleted Is Nothing) Then
                Me.deleteElbeTroTaskLogItemOperationCompleted = AddressOf Me.OndeleteElbeTroTaskLogItemOperationCompleted
            End If
            ' taskLogId is the fifth value, after userLanguage, to match deleteElbeTroTaskLogItem.
            Me.InvokeAsync("deleteElbeTroTaskLogItem", New Object() {webserviceKey, userName, userPassword, userLanguage, taskLogId}, Me.deleteElbeTroTaskLogItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for deleteElbeTroTaskLogItemAsync.
        ''' </summary>
        Private Sub OndeleteElbeTroTaskLogItemOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteElbeTroTaskLogItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteElbeTroTaskLogItemCompleted(Me, New deleteElbeTroTaskLogItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six parameters: credentials, userLanguage, an integer type and a searchValue string,
        ''' returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroMatters", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroMatters(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal searchValue As String) As System.Data.DataSet
            ' The array order is the same as the parameter order, so type is the fifth value and
            ' searchValue the sixth.
            Dim results() As Object = Me.Invoke("getElbeTroMatters", New Object() {webserviceKey, userName, userPassword, userLanguage, type, searchValue})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getElbeTroMattersAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal searchValue As String)
            ' Forwards with userState Nothing.
            Me.getElbeTroMattersAsync(webserviceKey, userName, userPassword, userLanguage, type, searchValue, Nothing)
        End Sub
        
        Public Overloads Sub getElbeTroMattersAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal searchValue As String, ByVal userState As Object)
            ' Stores the matters callback delegate once.
            If (Me.getElbeTroMattersOperationCompleted Is Nothing) Then
                Me.getElbeTroMattersOperationCompleted = AddressOf Me.OngetElbeTroMattersOperationCompleted
            End If
            ' searchValue comes after type, to match getElbeTroMatters.
            Me.InvokeAsync("getElbeTroMatters", New Object() {webserviceKey, userName, userPassword, userLanguage, type, searchValue}, Me.getElbeTroMattersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for getElbeTroMattersAsync.
        ''' </summary>
        Private Sub OngetElbeTroMattersOperationCompleted(ByVal arg As Object)
            If (Not (Me.getElbeTroMattersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getElbeTroMattersCompleted(Me, New getElbeTroMattersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Folder lookup for one matter: dosId picks the matter, while rootFolder and folderPath
        ''' are strings the server reads; the result is a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroMatterFolders", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroMatterFolders(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosId As Integer, ByVal rootFolder As String, ByVal folderPath As String) As System.Data.DataSet
            ' Seven values; rootFolder comes before folderPath, so swapping the two strings would
            ' still compile but send them to the wrong elements.
            Dim results() As Object = Me.Invoke("getElbeTroMatterFolders", New Object() {webserviceKey, userName, userPassword, userLanguage, dosId, rootFolder, folderPath})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getElbeTroMatterFoldersAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosId As Integer, ByVal rootFolder As String, ByVal folderPath As String)
            ' Forwards with userState Nothing.
            Me.getElbeTroMatterFoldersAsync(webserviceKey, userName, userPassword, userLanguage, dosId, rootFolder, folderPath, Nothing)
        End Sub
        
        Public Overloads Sub getElbeTroMatterFoldersAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosId As Integer, ByVal rootFolder As String, ByVal folderPath As String, ByVal userState As Object)
            ' Creates the folders callback delegate on first use.
            If (Me.getElbeTroMatterFoldersOperationCompleted Is Nothing) Then
                Me.getElbeTroMatterFoldersOperationCompleted = AddressOf Me.OngetElbeTroMatterFoldersOperationCompleted
            End If
            ' The seven values follow getElbeTroMatterFolders exactly: three credentials,
            ' userLanguage, dosId, rootFolder, folderPath.
            Me.InvokeAsync("getElbeTroMatterFolders", New Object() {webserviceKey, userName, userPassword, userLanguage, dosId, rootFolder, folderPath}, Me.getElbeTroMatterFoldersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for getElbeTroMatterFoldersAsync.
        ''' </summary>
        Private Sub OngetElbeTroMatterFoldersOperationCompleted(ByVal arg As Object)
            If (Not (Me.getElbeTroMatterFoldersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getElbeTroMatterFoldersCompleted(Me, New getElbeTroMatterFoldersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getLocks, setLock and removeLocks send the same five values ending in docPath; only the
        ''' operation name and return type set them apart, with getLocks returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getLocks", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getLocks(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String) As System.Data.DataSet
            ' The operation name string is the only thing that makes this a lock query rather than
            ' a lock change, because the array matches setLock and removeLocks.
            Dim results() As Object = Me.Invoke("getLocks", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getLocksAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String)
            ' Forwards with userState Nothing.
            Me.getLocksAsync(webserviceKey, userName, userPassword, userLanguage, docPath, Nothing)
        End Sub
        
        Public Overloads Sub getLocksAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String, ByVal userState As Object)
            ' Creates the getLocks callback delegate once.
            If (Me.getLocksOperationCompleted Is Nothing) Then
                Me.getLocksOperationCompleted = AddressOf Me.OngetLocksOperationCompleted
            End If
            ' Five values, with docPath last.
            Me.InvokeAsync("getLocks", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath}, Me.getLocksOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for getLocksAsync.
        ''' </summary>
        Private Sub OngetLocksOperationCompleted(ByVal arg As Object)
            If (Not (Me.getLocksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getLocksCompleted(Me, New getLocksCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' setLock returns a String rather than a Boolean, so callers read the outcome from the
        ''' text the server sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/setLock", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setLock(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String) As String
            ' Same array shape as getLocks; the setLock name routes it to the lock-setting
            ' operation.
            Dim results() As Object = Me.Invoke("setLock", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub setLockAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String)
            ' Forwards with userState Nothing.
            Me.setLockAsync(webserviceKey, userName, userPassword, userLanguage, docPath, Nothing)
        End Sub
        
        Public Overloads Sub setLockAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String, ByVal userState As Object)
            ' The setLock delegate is separate from the getLocks and removeLocks delegates, so
            ' each lock operation raises only its own event.
            If (Me.setLockOperationCompleted Is Nothing) Then
                Me.setLockOperationCompleted = AddressOf Me.OnsetLockOperationCompleted
            End If
            Me.InvokeAsync("setLock", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath}, Me.setLockOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for setLockAsync.
        ''' </summary>
        Private Sub OnsetLockOperationCompleted(ByVal arg As Object)
            If (Not (Me.setLockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setLockCompleted(Me, New setLockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' removeLocks takes one docPath like setLock and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeLocks", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeLocks(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String) As String
            ' Same five values as setLock, under the removeLocks operation name.
            Dim results() As Object = Me.Invoke("removeLocks", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub removeLocksAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String)
            ' Forwards with userState Nothing.
            Me.removeLocksAsync(webserviceKey, userName, userPassword, userLanguage, docPath, Nothing)
        End Sub
        
        Public Overloads Sub removeLocksAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String, ByVal userState As Object)
            ' Creates the removeLocks callback delegate on first use.
            If (Me.removeLocksOperationCompleted Is Nothing) Then
                Me.removeLocksOperationCompleted = AddressOf Me.OnremoveLocksOperationCompleted
            End If
            Me.InvokeAsync("removeLocks", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath}, Me.removeLocksOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for removeLocksAsync.
        ''' </summary>
        Private Sub OnremoveLocksOperationCompleted(ByVal arg As Object)
            If (Not (Me.removeLocksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent removeLocksCompleted(Me, New removeLocksCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here with no parameters; it sends no credentials at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroVersion", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroVersion() As String
            ' New Object(-1) {} declares an upper bound of -1, which gives an array with zero
            ' elements, so Invoke sends an empty wrapper element.
            Dim results() As Object = Me.Invoke("getElbeTroVersion", New Object(-1) {})
            ' Element zero holds the returned version text, cast to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Like the other short overloads, this forwards Nothing as userState to the overload that
        ''' takes a state object.
        ''' </summary>
        Public Overloads Sub getElbeTroVersionAsync()
            Me.getElbeTroVersionAsync(Nothing)
        End Sub
        
    End Class
    
End Namespace
