Option Strict On
Option Explicit On


Namespace Activation
    
    ''' <summary>
    ''' SOAP client for the licensing service. Each operation has a blocking method, two Async
    ''' overloads, a Completed event and its own completion-args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="servicesSoap", [Namespace]:="http://activate.vendor.example")>  _
    Public Class services
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the callback that CheckProductKeyAsync passes to InvokeAsync. It stays Nothing
        ''' until the first such call, then the same delegate serves every later one. Each of the
        ''' nine operations keeps its own field of this kind, so a completed call is routed only to
        ''' the handler of the operation that started it.
        ''' </summary>
        Private CheckProductKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConnectionCheckAsync, created on first use. It points at
        ''' OnConnectionCheckOperationCompleted, which turns the base class's completion data into a
        ''' ConnectionCheckCompleted event.
        ''' </summary>
        Private ConnectionCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for IncrementAsync. It is kept apart from the Decrement one so that the two
        ''' completions raise different events even though both operations send the same arguments.
        ''' </summary>
        Private IncrementOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for DecrementAsync, filled on first use and then reused for the life of this
        ''' instance.
        ''' </summary>
        Private DecrementOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for NeedsUpdateAsync, filled on first use and pointing at
        ''' OnNeedsUpdateOperationCompleted.
        ''' </summary>
        Private NeedsUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetMonthAsync. Month, day and year each have their own callback and event,
        ''' so a handler that needs all three must gather them itself.
        ''' </summary>
        Private GetMonthOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetDayAsync, filled on first use.
        ''' </summary>
        Private GetDayOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetYearAsync, filled on first use.
        ''' </summary>
        Private GetYearOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for TrialStartedAsync, filled on first use and pointing at
        ''' OnTrialStartedOperationCompleted.
        ''' </summary>
        Private TrialStartedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Tracks whether a caller chose UseDefaultCredentials. It is False only while the
        ''' constructor's automatic localhost choice is in force.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The address is read from settings every time an instance is built, so each new client
        ''' picks up the current setting value. Code that needs another endpoint should assign Url
        ''' after New, through this class rather than a base-typed reference, so the credential rule
        ''' in the setter still applies.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The address comes from the project settings entry and is assigned through the
            ' shadowed Url setter below.
            Me.Url = My.MySettings.Default.AutoTextMe_Activation_services
            ' A localhost address on port 1024 or above gets default credentials, marked as not
            ' chosen by the caller. Any other address marks the setting as explicit, so the Url
            ' setter never changes it later.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets
                ' useDefaultCredentialsSetExplicitly to True. The next line must therefore come
                ' after it to put the flag back to False. Swapping the two lines would leave the
                ' flag True, and the Url setter would then never switch default credentials off.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With the flag True here, the three-part test in the Url setter can never pass
                ' for this instance, whatever address is assigned later.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property rather than overriding it. Code holding this object as a
        ''' SoapHttpClientProtocol reaches the base Url directly and skips the credential check in
        ''' this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base, so this value always agrees with what base-typed
                ' code sees, even though the two setters behave differently.
                Return MyBase.Url
            End Get
            Set
                ' The test reads MyBase.Url before the assignment below, so it sees the old
                ' address. Default credentials are switched off only when moving from a localhost
                ' service to a remote one. Even then, it happens only if no caller ever set
                ' UseDefaultCredentials.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Worked case: the constructor loads a localhost address on port 8080. Port
                    ' 8080 is at least 1024, so credentials become True and the flag is False. A
                    ' later assignment of a remote host finds the old address local, the flag
                    ' False and the new address not local, so credentials drop to False. Assigning
                    ' another localhost address on port 9000 fails the third test and leaves them
                    ' True.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes after the test because the test has to see the old address.
                ' AndAlso stops at the first False, so the new value is parsed only when the old
                ' address was local and the flag is False. In every other case the value is not
                ' parsed before it is stored here.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Shadows caveat as Url: setting this through a base-typed reference leaves the
        ''' explicit flag unchanged.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reads the base value directly, so it also reflects the constructor's automatic
                ' choice, not only values a caller assigned.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The flag is set whatever the value, even if it equals the current one. Assigning
                ' True right after construction still pins the setting and turns off the automatic
                ' switch-off in the Url setter.
                MyBase.UseDefaultCredentials = value
                ' Once a caller sets this, later Url changes no longer touch credentials, not even
                ' when leaving localhost.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once for each CheckProductKeyAsync call whose completion finds a handler
        ''' attached, including failed and cancelled calls. A handler attached after the call starts
        ''' but before it completes still receives it, because the check happens only at completion.
        ''' </summary>
        Public Event CheckProductKeyCompleted As CheckProductKeyCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished ConnectionCheckAsync call while a handler is attached. Check
        ''' Error before treating the event as proof that the endpoint answered.
        ''' </summary>
        Public Event ConnectionCheckCompleted As ConnectionCheckCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished IncrementAsync call. Success and failure come through the same
        ''' event, told apart by Error.
        ''' </summary>
        Public Event IncrementCompleted As IncrementCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished DecrementAsync call, in the order the replies complete, not the
        ''' order the calls were started.
        ''' </summary>
        Public Event DecrementCompleted As DecrementCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished NeedsUpdateAsync call.
        ''' </summary>
        Public Event NeedsUpdateCompleted As NeedsUpdateCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished GetMonthAsync call, separately from the day and year events.
        ''' </summary>
        Public Event GetMonthCompleted As GetMonthCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished GetDayAsync call.
        ''' </summary>
        Public Event GetDayCompleted As GetDayCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished GetYearAsync call.
        ''' </summary>
        Public Event GetYearCompleted As GetYearCompletedEventHandler
        
        ''' <summary>
        ''' Raised for each finished TrialStartedAsync call that finds a handler attached.
        ''' </summary>
        Public Event TrialStartedCompleted As TrialStartedCompletedEventHandler
        
        ''' <summary>
        ''' The string passed to Invoke must match this method's own name. The base class uses that
        ''' name to find the method and read its SOAP action, namespaces and parameter names from
        ''' the attribute above. Renaming the method without changing the string breaks every call.
        ''' The argument array is matched to the parameters by position, so it must keep their
        ''' order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/CheckProductKey", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckProductKey(ByVal Authentication As String, ByVal AppName As String, ByVal AppAction As String, ByVal PKey As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            ' The response carries a single wrapped return element, read from index 0. It is
            ' declared Object and may be Nothing, so callers must test and cast it. Failures
            ' surface as exceptions from Invoke, such as SoapException for a server fault or
            ' WebException for a network failure. The calling thread waits for the whole round
            ' trip, so calling this on the Windows Forms UI thread freezes the window.
            Dim results() As Object = Me.Invoke("CheckProductKey", New Object() {Authentication, AppName, AppAction, PKey})
            ' The cast to Object converts nothing. The caller gets whatever object the XML
            ' serializer built for the return element.
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub CheckProductKeyAsync(ByVal Authentication As String, ByVal AppName As String, ByVal AppAction As String, ByVal PKey As String)
            ' Passes Nothing as userState, so a handler cannot tell this call from another started
            ' the same way.
            Me.CheckProductKeyAsync(Authentication, AppName, AppAction, PKey, Nothing)
        End Sub
        
        Public Overloads Sub CheckProductKeyAsync(ByVal Authentication As String, ByVal AppName As String, ByVal AppAction As String, ByVal PKey As String, ByVal userState As Object)
            ' The completion delegate is created on first use and reused for every later call of
            ' this operation on this instance.
            If (Me.CheckProductKeyOperationCompleted Is Nothing) Then
                ' The field is written without a lock. Two threads starting their first call at
                ' the same moment may each build a delegate, but both point at the same handler,
                ' so either one works.
                Me.CheckProductKeyOperationCompleted = AddressOf Me.OnCheckProductKeyOperationCompleted
            End If
            ' Returns at once; the outcome arrives only through CheckProductKeyCompleted. It is
            ' posted through the synchronization context captured here, so in Windows Forms a call
            ' started on the UI thread completes there. Give each concurrent call its own
            ' userState so handlers and CancelAsync can tell the calls apart.
            Me.InvokeAsync("CheckProductKey", New Object() {Authentication, AppName, AppAction, PKey}, Me.CheckProductKeyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs as the InvokeAsync callback, on the captured synchronization context. It receives
        ''' the base completion data typed as Object and repackages its four parts into the
        ''' operation's own args class before raising the event.
        ''' </summary>
        Private Sub OnCheckProductKeyOperationCompleted(ByVal arg As Object)
            ' CheckProductKeyCompletedEvent is the hidden field Visual Basic creates for the
            ' event. With no handler attached, the result and any error are dropped unseen.
            If (Not (Me.CheckProductKeyCompletedEvent) Is Nothing) Then
                ' Under Option Strict On this cast throws InvalidCastException if arg is any other
                ' type. The method is reached only as the callback registered for CheckProductKey,
                ' which receives InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. Whether Result
                ' may be read is decided later, inside the args class, not here.
                RaiseEvent CheckProductKeyCompleted(Me, New CheckProductKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no input, so returning without an exception shows only that a SOAP reply came back
        ''' from the current Url. What the returned value means is decided by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/ConnectionCheck", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConnectionCheck() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            ' New Object(-1) {} is an empty argument array, because the operation takes no
            ' parameters.
            Dim results() As Object = Me.Invoke("ConnectionCheck", New Object(-1) {})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, like the other overloads that take no state
        ''' argument.
        ''' </summary>
        Public Overloads Sub ConnectionCheckAsync()
            Me.ConnectionCheckAsync(Nothing)
        End Sub
        
        Public Overloads Sub ConnectionCheckAsync(ByVal userState As Object)
            If (Me.ConnectionCheckOperationCompleted Is Nothing) Then
                Me.ConnectionCheckOperationCompleted = AddressOf Me.OnConnectionCheckOperationCompleted
            End If
            Me.InvokeAsync("ConnectionCheck", New Object(-1) {}, Me.ConnectionCheckOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same pattern as OnCheckProductKeyOperationCompleted: without a ConnectionCheckCompleted
        ''' handler, nothing is reported.
        ''' </summary>
        Private Sub OnConnectionCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConnectionCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConnectionCheckCompleted(Me, New ConnectionCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Increment and Decrement send the same three values in the same order. Only the method
        ''' name, and with it the SOAP action, tells them apart, so swapping the two calls gives no
        ''' type error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/Increment", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Increment(ByVal Authentication As String, ByVal AppName As String, ByVal PKey As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            ' Same return, failure and blocking rules as CheckProductKey.
            Dim results() As Object = Me.Invoke("Increment", New Object() {Authentication, AppName, PKey})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so every call made this way shares the same state
        ''' value.
        ''' </summary>
        Public Overloads Sub IncrementAsync(ByVal Authentication As String, ByVal AppName As String, ByVal PKey As String)
            Me.IncrementAsync(Authentication, AppName, PKey, Nothing)
        End Sub
        
        Public Overloads Sub IncrementAsync(ByVal Authentication As String, ByVal AppName As String, ByVal PKey As String, ByVal userState As Object)
            If (Me.IncrementOperationCompleted Is Nothing) Then
                Me.IncrementOperationCompleted = AddressOf Me.OnIncrementOperationCompleted
            End If
            ' Same completion and userState rules as CheckProductKeyAsync.
            Me.InvokeAsync("Increment", New Object() {Authentication, AppName, PKey}, Me.IncrementOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler check happens when the reply arrives. Attaching IncrementCompleted after
        ''' that point misses this result.
        ''' </summary>
        Private Sub OnIncrementOperationCompleted(ByVal arg As Object)
            If (Not (Me.IncrementCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IncrementCompleted(Me, New IncrementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Nothing in this class orders calls that overlap. If an Increment and a Decrement for the
        ''' same key are both pending, their effects and events follow the server's replies, not the
        ''' order in which they were called.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/Decrement", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Decrement(ByVal Authentication As String, ByVal AppName As String, ByVal PKey As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            ' Same return, failure and blocking rules as CheckProductKey.
            Dim results() As Object = Me.Invoke("Decrement", New Object() {Authentication, AppName, PKey})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DecrementAsync(ByVal Authentication As String, ByVal AppName As String, ByVal PKey As String)
            Me.DecrementAsync(Authentication, AppName, PKey, Nothing)
        End Sub
        
        Public Overloads Sub DecrementAsync(ByVal Authentication As String, ByVal AppName As String, ByVal PKey As String, ByVal userState As Object)
            If (Me.DecrementOperationCompleted Is Nothing) Then
                Me.DecrementOperationCompleted = AddressOf Me.OnDecrementOperationCompleted
            End If
            ' Same completion and userState rules as CheckProductKeyAsync.
            Me.InvokeAsync("Decrement", New Object() {Authentication, AppName, PKey}, Me.DecrementOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same pattern as the other completion handlers, raising DecrementCompleted.
        ''' </summary>
        Private Sub OnDecrementOperationCompleted(ByVal arg As Object)
            If (Not (Me.DecrementCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DecrementCompleted(Me, New DecrementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike CheckProductKey, Increment, Decrement and TrialStarted, this operation sends no
        ''' Authentication value. Only AppName and Version are sent, in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/NeedsUpdate", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NeedsUpdate(ByVal AppName As String, ByVal Version As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            ' Same return, failure and blocking rules as CheckProductKey.
            Dim results() As Object = Me.Invoke("NeedsUpdate", New Object() {AppName, Version})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub NeedsUpdateAsync(ByVal AppName As String, ByVal Version As String)
            Me.NeedsUpdateAsync(AppName, Version, Nothing)
        End Sub
        
        Public Overloads Sub NeedsUpdateAsync(ByVal AppName As String, ByVal Version As String, ByVal userState As Object)
            If (Me.NeedsUpdateOperationCompleted Is Nothing) Then
                Me.NeedsUpdateOperationCompleted = AddressOf Me.OnNeedsUpdateOperationCompleted
            End If
            ' Same completion and userState rules as CheckProductKeyAsync.
            Me.InvokeAsync("NeedsUpdate", New Object() {AppName, Version}, Me.NeedsUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises NeedsUpdateCompleted only when a handler is attached at completion.
        ''' </summary>
        Private Sub OnNeedsUpdateOperationCompleted(ByVal arg As Object)
            If (Not (Me.NeedsUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent NeedsUpdateCompleted(Me, New NeedsUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/GetMonth", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMonth() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            ' GetMonth, GetDay and GetYear are separate requests, so a date pieced from them can
            ' mix two days. For example, month read as 1 just before midnight on 31 January and
            ' day read as 1 just after gives 1 January.
            Dim results() As Object = Me.Invoke("GetMonth", New Object(-1) {})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetMonthAsync()
            Me.GetMonthAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetMonthAsync(ByVal userState As Object)
            If (Me.GetMonthOperationCompleted Is Nothing) Then
                Me.GetMonthOperationCompleted = AddressOf Me.OnGetMonthOperationCompleted
            End If
            Me.InvokeAsync("GetMonth", New Object(-1) {}, Me.GetMonthOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same pattern: the GetMonth result reaches code only through GetMonthCompleted.
        ''' </summary>
        Private Sub OnGetMonthOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMonthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMonthCompleted(Me, New GetMonthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A separate round trip from GetMonth and GetYear, so a full date costs three requests and
        ''' a fault in any one leaves the date incomplete.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/GetDay", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDay() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Dim results() As Object = Me.Invoke("GetDay", New Object(-1) {})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDayAsync()
            Me.GetDayAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetDayAsync(ByVal userState As Object)
            If (Me.GetDayOperationCompleted Is Nothing) Then
                Me.GetDayOperationCompleted = AddressOf Me.OnGetDayOperationCompleted
            End If
            Me.InvokeAsync("GetDay", New Object(-1) {}, Me.GetDayOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetDayCompleted only when a handler is attached at completion.
        ''' </summary>
        Private Sub OnGetDayOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDayCompleted(Me, New GetDayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same empty argument array and independent round trip as GetMonth and GetDay.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/GetYear", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetYear() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Dim results() As Object = Me.Invoke("GetYear", New Object(-1) {})
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub GetYearAsync()
            Me.GetYearAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Starting GetMonthAsync, GetDayAsync and GetYearAsync together lets the three requests
        ''' run at once. Their events can then arrive in any order, so a handler that builds a date
        ''' must wait until all three have arrived and check each Error.
        ''' </summary>
        Public Overloads Sub GetYearAsync(ByVal userState As Object)
            If (Me.GetYearOperationCompleted Is Nothing) Then
                Me.GetYearOperationCompleted = AddressOf Me.OnGetYearOperationCompleted
            End If
            Me.InvokeAsync("GetYear", New Object(-1) {}, Me.GetYearOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetYearCompleted only when a handler is attached at completion.
        ''' </summary>
        Private Sub OnGetYearOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetYearCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetYearCompleted(Me, New GetYearCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Authentication and AppName in that order, with no product key, unlike
        ''' CheckProductKey, Increment and Decrement.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://activate.vendor.example/TrialStarted", RequestNamespace:="http://activate.vendor.example", ResponseNamespace:="http://activate.vendor.example", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TrialStarted(ByVal Authentication As String, ByVal AppName As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            ' Same return, failure and blocking rules as CheckProductKey.
            Dim results() As Object = Me.Invoke("TrialStarted", New Object() {Authentication, AppName})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub TrialStartedAsync(ByVal Authentication As String, ByVal AppName As String)
            Me.TrialStartedAsync(Authentication, AppName, Nothing)
        End Sub
        
        Public Overloads Sub TrialStartedAsync(ByVal Authentication As String, ByVal AppName As String, ByVal userState As Object)
            If (Me.TrialStartedOperationCompleted Is Nothing) Then
                Me.TrialStartedOperationCompleted = AddressOf Me.OnTrialStartedOperationCompleted
            End If
            ' Same completion and userState rules as CheckProductKeyAsync.
            Me.InvokeAsync("TrialStarted", New Object() {Authentication, AppName}, Me.TrialStartedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds TrialStartedCompletedEventArgs from the same four values every other completion
        ''' handler passes on.
        ''' </summary>
        Private Sub OnTrialStartedOperationCompleted(ByVal arg As Object)
            If (Not (Me.TrialStartedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TrialStartedCompleted(Me, New TrialStartedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the pending call started with an equal userState. Its handler then sees
        ''' Cancelled as True, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Applies only to calls started with an Async method. A blocking call such as
            ' CheckProductKey has no userState and is not reached by this method.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host name is localhost, in any letter case,
        ''' and whose port is 1024 or above. A localhost address on port 8080 gives True. The same
        ''' host with no port written gives False. A numeric loopback host gives False, because only
        ''' the host name text is compared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or String.Empty counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes this constructor throw UriFormatException. That
            ' exception then escapes from New or from the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or, if none is written, the scheme's default. That is 80
            ' for http and 443 for https, both below 1024, so a localhost address without a port
            ' counts as not local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Completion data for CheckProductKeyAsync. The other completion-args classes below follow the
    ''' same rules for Result, Error and Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckProductKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array taken from the SOAP reply. Result reads only index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only inside this assembly, from the InvokeCompletedEventArgs of the matching call.
        ''' The results array is held as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the exception, the cancelled flag and the state.
            ' RaiseExceptionIfNecessary later checks them.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' May be read any number of times. Each read checks Error and Cancelled again and returns
        ''' the same slot.
        ''' </summary>
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' Throws before the index below if the call failed or was cancelled: a
                ' TargetInvocationException wrapping Error, or InvalidOperationException when
                ' Cancelled. Handlers should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only when Error is Nothing and Cancelled is False.
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of ConnectionCheckAsync. That operation sends no input, so UserState is
    ''' the only way a handler can tie this event to a particular call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConnectionCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The reply array for ConnectionCheck, passed in from OnConnectionCheckOperationCompleted.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' As in CheckProductKeyCompletedEventArgs, a failed or cancelled call throws here
                ' instead of returning.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of IncrementAsync, built from the same four values as every other args
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IncrementCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' Check Error before reading. A failed Increment throws here instead of returning
                ' a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of DecrementAsync. It has the same shape as IncrementCompletedEventArgs,
    ''' so the type is what lets a handler know which operation finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DecrementCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' Throws for a failed or cancelled Decrement before index 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of NeedsUpdateAsync for the AppName and Version that were sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NeedsUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' Throws for a failed or cancelled call before index 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one part of a date. Pair it with the day and year results by UserState or by waiting
    ''' for all three events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMonthCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' Throws for a failed or cancelled GetMonth call before index 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of GetDayAsync, independent of the month and year results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDayCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' Throws for a failed or cancelled GetDay call before index 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of GetYearAsync, independent of the month and day results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetYearCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> Object
            Get
                ' Throws for a failed or cancelled GetYear call before index 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The sender is the services instance that raised the event, passed as Me by its completion
    ''' handler. Cast it back to reach Url or to start a follow-up call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CheckProductKeyCompletedEventHandler(ByVal sender As Object, ByVal e As CheckProductKeyCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for ConnectionCheckCompleted. The sender is the raising services instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub ConnectionCheckCompletedEventHandler(ByVal sender As Object, ByVal e As ConnectionCheckCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for IncrementCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub IncrementCompletedEventHandler(ByVal sender As Object, ByVal e As IncrementCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for DecrementCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DecrementCompletedEventHandler(ByVal sender As Object, ByVal e As DecrementCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for NeedsUpdateCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub NeedsUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As NeedsUpdateCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for GetMonthCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetMonthCompletedEventHandler(ByVal sender As Object, ByVal e As GetMonthCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for GetDayCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetDayCompletedEventHandler(ByVal sender As Object, ByVal e As GetDayCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for GetYearCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetYearCompletedEventHandler(ByVal sender As Object, ByVal e As GetYearCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for TrialStartedCompleted. The sender is the raising services instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub TrialStartedCompletedEventHandler(ByVal sender As Object, ByVal e As TrialStartedCompletedEventArgs)
    
End Namespace
