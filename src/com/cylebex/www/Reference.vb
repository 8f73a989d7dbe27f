Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.cylebex.www
    
    ''' <summary>
    ''' The binding name and namespace must match the service description. The XmlInclude lets the
    ''' serializer read the Object() that GR returns. The debugger steps over every member of this
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="dbxSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Object()))>  _
    Public Class dbx
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation keeps its own completion callback so its result is raised through its own
        ''' event.
        ''' </summary>
        Private CKTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like the CKT field above it, this stays Nothing until the first NTAsync call and is then
        ''' reused for every later NTAsync call on this instance.
        ''' </summary>
        Private NTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private USVOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UROperationCompleted As System.Threading.SendOrPostCallback
        
        Private IROperationCompleted As System.Threading.SendOrPostCallback
        
        Private DROperationCompleted As System.Threading.SendOrPostCallback
        
        Private GSVOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GDVOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GVFPSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This callback leads to OnGROperationCompleted, which wraps an Object() result rather
        ''' than a String.
        ''' </summary>
        Private GROperationCompleted As System.Threading.SendOrPostCallback
        
        Private GCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This callback leads to an event that carries no result, because SLM returns nothing.
        ''' </summary>
        Private SLMOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is true once the credential choice must stay fixed, and false only while it was
        ''' turned on automatically for a localhost endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The constructor runs MyBase.New, then sets Url, then fixes the credential flag. The Url
        ''' assignment must come before the check, because the check reads Me.Url.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs before the settings are read, so the base credential and
            ' Url values are in place when the shadowed Url setter first compares against
            ' MyBase.Url.
            MyBase.New
            ' The endpoint comes from the application settings, so a different server needs a
            ' settings change and no code change. Assigning through Me.Url runs the shadowed
            ' setter.
            Me.Url = Global.IdentityVault.My.MySettings.Default.IdentityVault_com_cylebex_www_dbx
            ' This is the only place that turns on default credentials automatically, and only for
            ' a localhost endpoint on port 1024 or above.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must run after the line above. Setting UseDefaultCredentials through the
                ' shadowed property marks the choice as explicit, and this line undoes that mark
                ' so a later move to a remote Url can still turn the credentials back off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the flag is set so that later Url changes leave the
                ' credential setting as the base class default.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows is not an override, so assigning Url through a base-class reference skips the
        ''' credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reading Url has no side effects. Only the setter consults the local-endpoint
                ' check and the flag.
                Return MyBase.Url
            End Get
            Set
                ' MyBase.Url must be read before the assignment below. Default credentials are
                ' cleared only when moving from a localhost endpoint to any other host and nobody
                ' set them by hand, so Windows credentials turned on automatically are not carried
                ' to a remote server.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new Url is stored whether or not credentials changed. When the old Url is
                ' local and the flag is False, a malformed value throws in the check above and is
                ' never stored; otherwise AndAlso skips parsing the new value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows is not an override, so code holding this object through a SoapHttpClientProtocol
        ''' reference calls the base property and skips the flag update.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' The getter reads the base value, so it also shows the False that the Url setter
                ' writes straight to MyBase.UseDefaultCredentials.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The flag is set even when value equals the current setting, so assigning the
                ' same True or False still pins the choice.
                MyBase.UseDefaultCredentials = value
                ' Once a caller sets this, the Url setter never overrides it again, whichever
                ' endpoint is chosen later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' This event is raised only from OnCKTOperationCompleted, so only CKTAsync calls reach its
        ''' handlers. The synchronous CKT returns its value directly and never raises it.
        ''' </summary>
        Public Event CKTCompleted As CKTCompletedEventHandler
        
        Public Event NTCompleted As NTCompletedEventHandler
        
        Public Event DTCompleted As DTCompletedEventHandler
        
        Public Event USVCompleted As USVCompletedEventHandler
        
        Public Event URCompleted As URCompletedEventHandler
        
        Public Event IRCompleted As IRCompletedEventHandler
        
        Public Event DRCompleted As DRCompletedEventHandler
        
        Public Event GSVCompleted As GSVCompletedEventHandler
        
        Public Event GDVCompleted As GDVCompletedEventHandler
        
        Public Event GVFPSCompleted As GVFPSCompletedEventHandler
        
        ''' <summary>
        ''' GRCompleted handlers read an Object() from e.Result, unlike the String results of most
        ''' other events here.
        ''' </summary>
        Public Event GRCompleted As GRCompletedEventHandler
        
        Public Event GCCompleted As GCCompletedEventHandler
        
        ''' <summary>
        ''' The handler type takes plain AsyncCompletedEventArgs, so handlers get Error, Cancelled
        ''' and UserState but no Result.
        ''' </summary>
        Public Event SLMCompleted As SLMCompletedEventHandler
        
        ''' <summary>
        ''' With Wrapped literal style, the XML element names come from the method and parameter
        ''' names. Renaming CKT, TN or AX changes the message and the server will no longer match
        ''' it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CKT", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CKT(ByVal TN As String, ByVal AX As String) As String
            ' Invoke finds this method by its name and maps the array to the parameters by
            ' position. The array order must follow the declaration order, and the string must
            ' equal the method name.
            Dim results() As Object = Me.Invoke("CKT", New Object() {TN, AX})
            ' The first element holds the return value. A null result comes back as Nothing, and
            ' any type other than String throws InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This passes Nothing as userState, so the completion handler cannot tell this call apart
        ''' from other CKTAsync calls.
        ''' </summary>
        Public Overloads Sub CKTAsync(ByVal TN As String, ByVal AX As String)
            ' This forwards with userState Nothing, so the completion event for this call carries
            ' Nothing in e.UserState.
            Me.CKTAsync(TN, AX, Nothing)
        End Sub
        
        Public Overloads Sub CKTAsync(ByVal TN As String, ByVal AX As String, ByVal userState As Object)
            ' The callback is created on the first async call and then reused, so every CKTAsync
            ' call shares one delegate.
            If (Me.CKTOperationCompleted Is Nothing) Then
                ' AddressOf Me.OnCKTOperationCompleted binds the delegate to this instance, so
                ' completions always come back to this object's handler and events.
                Me.CKTOperationCompleted = AddressOf Me.OnCKTOperationCompleted
            End If
            ' This returns at once. Completion reaches OnCKTOperationCompleted through the
            ' synchronization context captured here, so in a Windows Forms app the event is raised
            ' on the thread that started the call.
            Me.InvokeAsync("CKT", New Object() {TN, AX}, Me.CKTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The parameter is typed Object because SendOrPostCallback passes a single Object.
        ''' InvokeAsync supplies the completion args through it.
        ''' </summary>
        Private Sub OnCKTOperationCompleted(ByVal arg As Object)
            ' Without a handler the result is dropped, and a server error on this call goes
            ' unseen.
            If (Not (Me.CKTCompletedEvent) Is Nothing) Then
                ' The arg is always the InvokeCompletedEventArgs built by InvokeAsync, so this
                ' cast does not fail for calls started here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed on unchanged. A handler must check
                ' Error and Cancelled before reading a result.
                RaiseEvent CKTCompleted(Me, New CKTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction and the NT wrapper element use the binding's namespace. The request body
        ''' lists TN, FL and AX as child elements in the order of the array below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/NT", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NT(ByVal TN As String, ByVal FL As String, ByVal AX As String) As String
            ' This call passes three values, and the order TN, FL, AX must match NT's parameter
            ' order for Invoke to map them.
            Dim results() As Object = Me.Invoke("NT", New Object() {TN, FL, AX})
            ' As with CKT, element 0 holds the returned string. A failed cast here throws
            ' InvalidCastException to the caller of NT.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub NTAsync(ByVal TN As String, ByVal FL As String, ByVal AX As String)
            ' Handlers of NTCompleted see e.UserState as Nothing for calls started through this
            ' overload.
            Me.NTAsync(TN, FL, AX, Nothing)
        End Sub
        
        Public Overloads Sub NTAsync(ByVal TN As String, ByVal FL As String, ByVal AX As String, ByVal userState As Object)
            If (Me.NTOperationCompleted Is Nothing) Then
                ' The delegate is created here even if NTAsync is called only once. Synchronous NT
                ' calls never touch this field.
                Me.NTOperationCompleted = AddressOf Me.OnNTOperationCompleted
            End If
            ' The request runs in the background after this returns. The arguments are already
            ' captured in the new array, so later changes to the caller's variables do not affect
            ' what is sent.
            Me.InvokeAsync("NT", New Object() {TN, FL, AX}, Me.NTOperationCompleted, userState)
        End Sub
        
        Private Sub OnNTOperationCompleted(ByVal arg As Object)
            ' NTCompletedEvent is the hidden backing field that VB creates for the NTCompleted
            ' event. It is Nothing while no handler is attached.
            If (Not (Me.NTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over. NTCompletedEventArgs.Result reads
                ' element 0 only after checking Error and Cancelled.
                RaiseEvent NTCompleted(Me, New NTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DT takes the same two arguments as CKT, TN and AX, but its own SOAPAction and element
        ''' name keep the two operations apart on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DT", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DT(ByVal TN As String, ByVal AX As String) As String
            ' The two-element array follows DT's parameter order, TN then AX.
            Dim results() As Object = Me.Invoke("DT", New Object() {TN, AX})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DTAsync(ByVal TN As String, ByVal AX As String)
            ' Every DT call made through this overload shares the same user state, Nothing.
            Me.DTAsync(TN, AX, Nothing)
        End Sub
        
        Public Overloads Sub DTAsync(ByVal TN As String, ByVal AX As String, ByVal userState As Object)
            If (Me.DTOperationCompleted Is Nothing) Then
                ' Once set, this field stays set for the life of the instance, so every later
                ' DTAsync call skips this branch.
                Me.DTOperationCompleted = AddressOf Me.OnDTOperationCompleted
            End If
            ' DTAsync returns before the server answers. The result arrives only through
            ' DTCompleted.
            Me.InvokeAsync("DT", New Object() {TN, AX}, Me.DTOperationCompleted, userState)
        End Sub
        
        Private Sub OnDTOperationCompleted(ByVal arg As Object)
            ' With no DTCompleted handler, the completion is ignored and any error from the call
            ' is lost.
            If (Not (Me.DTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are wrapped into DTCompletedEventArgs,
                ' whose Result reads element 0 of Results.
                RaiseEvent DTCompleted(Me, New DTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' USV has six string parameters, the longest list in this class. Adding or reordering one
        ''' needs the same change in this array, in the array in the seven-argument USVAsync, and in
        ''' both signatures.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/USV", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function USV(ByVal TN As String, ByVal FTU As String, ByVal FV As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String) As String
            ' This array and the one in the seven-argument USVAsync must list the same values in
            ' the same order.
            Dim results() As Object = Me.Invoke("USV", New Object() {TN, FTU, FV, IDF, IDV, AX})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub USVAsync(ByVal TN As String, ByVal FTU As String, ByVal FV As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String)
            ' Nothing goes in the seventh position, userState.
            Me.USVAsync(TN, FTU, FV, IDF, IDV, AX, Nothing)
        End Sub
        
        Public Overloads Sub USVAsync(ByVal TN As String, ByVal FTU As String, ByVal FV As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String, ByVal userState As Object)
            If (Me.USVOperationCompleted Is Nothing) Then
                ' The delegate is created lazily, so a USVCompleted handler attached after the
                ' first call still receives later completions, because the event is checked only
                ' when each call finishes.
                Me.USVOperationCompleted = AddressOf Me.OnUSVOperationCompleted
            End If
            ' The array has six elements, matching the synchronous USV call above.
            Me.InvokeAsync("USV", New Object() {TN, FTU, FV, IDF, IDV, AX}, Me.USVOperationCompleted, userState)
        End Sub
        
        Private Sub OnUSVOperationCompleted(ByVal arg As Object)
            ' The handler check happens at completion time, not at call time, so a handler removed
            ' before the reply arrives misses it.
            If (Not (Me.USVCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An Error from a failed call is carried in the args, and reading e.Result then
                ' throws instead of returning a value.
                RaiseEvent USVCompleted(Me, New USVCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' UR takes five strings. FVP sits where USV has FTU and FV, between TN and IDF.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UR", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UR(ByVal TN As String, ByVal FVP As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String) As String
            ' Five elements in the order TN, FVP, IDF, IDV, AX.
            Dim results() As Object = Me.Invoke("UR", New Object() {TN, FVP, IDF, IDV, AX})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub URAsync(ByVal TN As String, ByVal FVP As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String)
            ' This forwards all five values unchanged, with Nothing as userState.
            Me.URAsync(TN, FVP, IDF, IDV, AX, Nothing)
        End Sub
        
        Public Overloads Sub URAsync(ByVal TN As String, ByVal FVP As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String, ByVal userState As Object)
            If (Me.UROperationCompleted Is Nothing) Then
                Me.UROperationCompleted = AddressOf Me.OnUROperationCompleted
            End If
            ' The five-element array here must keep the same order as the one in UR.
            Me.InvokeAsync("UR", New Object() {TN, FVP, IDF, IDV, AX}, Me.UROperationCompleted, userState)
        End Sub
        
        Private Sub OnUROperationCompleted(ByVal arg As Object)
            If (Not (Me.URCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' URCompletedEventArgs receives the full Results array, and its Result property
                ' casts element 0 to String.
                RaiseEvent URCompleted(Me, New URCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IR takes TN, FL, DL and AX. It shares TN, FL and AX with NT and adds DL before AX.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IR", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IR(ByVal TN As String, ByVal FL As String, ByVal DL As String, ByVal AX As String) As String
            ' Four values, in the same order as IR's parameters.
            Dim results() As Object = Me.Invoke("IR", New Object() {TN, FL, DL, AX})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub IRAsync(ByVal TN As String, ByVal FL As String, ByVal DL As String, ByVal AX As String)
            Me.IRAsync(TN, FL, DL, AX, Nothing)
        End Sub
        
        Public Overloads Sub IRAsync(ByVal TN As String, ByVal FL As String, ByVal DL As String, ByVal AX As String, ByVal userState As Object)
            If (Me.IROperationCompleted Is Nothing) Then
                ' The IR delegate is bound once and reused by every IRAsync call.
                Me.IROperationCompleted = AddressOf Me.OnIROperationCompleted
            End If
            ' Unlike IR, this returns before the server replies, so the caller gets no value here
            ' and must wait for IRCompleted.
            Me.InvokeAsync("IR", New Object() {TN, FL, DL, AX}, Me.IROperationCompleted, userState)
        End Sub
        
        Private Sub OnIROperationCompleted(ByVal arg As Object)
            If (Not (Me.IRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through as they are. Result is reached only
                ' through IRCompletedEventArgs.
                RaiseEvent IRCompleted(Me, New IRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DR takes TN, IDF, IDV and AX. The IDF and IDV pair also appears in USV, UR, GSV, GDV,
        ''' GVFPS and GR.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DR", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DR(ByVal TN As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String) As String
            ' Four string values, in the order TN, IDF, IDV, AX.
            Dim results() As Object = Me.Invoke("DR", New Object() {TN, IDF, IDV, AX})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DRAsync(ByVal TN As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String)
            ' The same four values go on, with Nothing added as userState.
            Me.DRAsync(TN, IDF, IDV, AX, Nothing)
        End Sub
        
        Public Overloads Sub DRAsync(ByVal TN As String, ByVal IDF As String, ByVal IDV As String, ByVal AX As String, ByVal userState As Object)
            If (Me.DROperationCompleted Is Nothing) Then
                Me.DROperationCompleted = AddressOf Me.OnDROperationCompleted
            End If
            ' The array here must mirror the one in DR.
            Me.InvokeAsync("DR", New Object() {TN, IDF, IDV, AX}, Me.DROperationCompleted, userState)
        End Sub
        
        Private Sub OnDROperationCompleted(ByVal arg As Object)
            If (Not (Me.DRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' DRCompletedEventArgs keeps the array and casts element 0 to String only when
                ' Result is read.
                RaiseEvent DRCompleted(Me, New DRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GSV is the first operation here with a non-string parameter. FTR is an Integer and is
        ''' serialized as a number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GSV", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GSV(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String) As String
            ' FTR is boxed into the Object array. Invoke maps it by position, so it must stay
            ' second.
            Dim results() As Object = Me.Invoke("GSV", New Object() {TN, FTR, IDF, IDV, AX})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GSVAsync(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String)
            ' FTR is passed by value, so the caller's variable is never changed by this call.
            Me.GSVAsync(TN, FTR, IDF, IDV, AX, Nothing)
        End Sub
        
        Public Overloads Sub GSVAsync(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String, ByVal userState As Object)
            If (Me.GSVOperationCompleted Is Nothing) Then
                Me.GSVOperationCompleted = AddressOf Me.OnGSVOperationCompleted
            End If
            ' FTR is boxed when this array is built, so the request sends the value it had at call
            ' time even though sending happens later.
            Me.InvokeAsync("GSV", New Object() {TN, FTR, IDF, IDV, AX}, Me.GSVOperationCompleted, userState)
        End Sub
        
        Private Sub OnGSVOperationCompleted(ByVal arg As Object)
            If (Not (Me.GSVCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GSVCompletedEventArgs gets the results array unchanged, and its Result gives
                ' element 0 as a String.
                RaiseEvent GSVCompleted(Me, New GSVCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GDV has exactly the signature of GSV. Only the method name, and so the SOAPAction and
        ''' element names, differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GDV", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GDV(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String) As String
            ' The same five values as GSV, in the same order, with FTR boxed second.
            Dim results() As Object = Me.Invoke("GDV", New Object() {TN, FTR, IDF, IDV, AX})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GDVAsync(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String)
            ' This forwards to the six-argument overload with Nothing as userState.
            Me.GDVAsync(TN, FTR, IDF, IDV, AX, Nothing)
        End Sub
        
        Public Overloads Sub GDVAsync(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String, ByVal userState As Object)
            If (Me.GDVOperationCompleted Is Nothing) Then
                Me.GDVOperationCompleted = AddressOf Me.OnGDVOperationCompleted
            End If
            ' GDVAsync returns at once, and the string result comes only through GDVCompleted.
            Me.InvokeAsync("GDV", New Object() {TN, FTR, IDF, IDV, AX}, Me.GDVOperationCompleted, userState)
        End Sub
        
        Private Sub OnGDVOperationCompleted(ByVal arg As Object)
            If (Not (Me.GDVCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args class casts element 0 to String only when Result is read, not here.
                RaiseEvent GDVCompleted(Me, New GDVCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GVFPS takes the same inputs as GSV and GDV but returns String(), an array of strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GVFPS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GVFPS(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String) As String()
            ' The five values go in the same order as in GSV and GDV.
            Dim results() As Object = Me.Invoke("GVFPS", New Object() {TN, FTR, IDF, IDV, AX})
            ' CType to String() is a reference conversion, so the caller receives the array object
            ' that sits in results(0).
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GVFPSAsync(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String)
            ' All five values are forwarded, with Nothing as userState.
            Me.GVFPSAsync(TN, FTR, IDF, IDV, AX, Nothing)
        End Sub
        
        Public Overloads Sub GVFPSAsync(ByVal TN As String, ByVal FTR As Integer, ByVal IDF As String, ByVal IDV As String, ByVal AX As String, ByVal userState As Object)
            If (Me.GVFPSOperationCompleted Is Nothing) Then
                Me.GVFPSOperationCompleted = AddressOf Me.OnGVFPSOperationCompleted
            End If
            ' Completion arrives through GVFPSCompleted, whose Result is a String() rather than a
            ' String.
            Me.InvokeAsync("GVFPS", New Object() {TN, FTR, IDF, IDV, AX}, Me.GVFPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnGVFPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.GVFPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GVFPSCompletedEventArgs holds the raw results. Its Result casts element 0 to
                ' String().
                RaiseEvent GVFPSCompleted(Me, New GVFPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GR takes three strings and no AX argument, unlike every other operation here except GC
        ''' and SLM.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GR", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GR(ByVal TN As String, ByVal IDF As String, ByVal IDV As String) As Object()
            ' Element 0 holds the response. The types of its items are whatever the serializer
            ' produced, so callers must check each item's type.
            Dim results() As Object = Me.Invoke("GR", New Object() {TN, IDF, IDV})
            ' A response that is not an object array throws InvalidCastException here.
            Return CType(results(0),Object())
        End Function
        
        Public Overloads Sub GRAsync(ByVal TN As String, ByVal IDF As String, ByVal IDV As String)
            ' This forwards TN, IDF and IDV, with Nothing as userState.
            Me.GRAsync(TN, IDF, IDV, Nothing)
        End Sub
        
        Public Overloads Sub GRAsync(ByVal TN As String, ByVal IDF As String, ByVal IDV As String, ByVal userState As Object)
            If (Me.GROperationCompleted Is Nothing) Then
                Me.GROperationCompleted = AddressOf Me.OnGROperationCompleted
            End If
            ' The three-element array must keep the same order as in GR.
            Me.InvokeAsync("GR", New Object() {TN, IDF, IDV}, Me.GROperationCompleted, userState)
        End Sub
        
        Private Sub OnGROperationCompleted(ByVal arg As Object)
            If (Not (Me.GRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GRCompletedEventArgs exposes the Object() from element 0 through Result.
                RaiseEvent GRCompleted(Me, New GRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GC takes TN, TF, SN and PN and has no IDF, IDV or AX, so TN is the only parameter it
        ''' shares with the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GC", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GC(ByVal TN As String, ByVal TF As String, ByVal SN As String, ByVal PN As String) As String
            ' Four values, in GC's declaration order TN, TF, SN, PN.
            Dim results() As Object = Me.Invoke("GC", New Object() {TN, TF, SN, PN})
            ' Element 0 is cast to String. A non-string reply throws InvalidCastException here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GCAsync(ByVal TN As String, ByVal TF As String, ByVal SN As String, ByVal PN As String)
            ' This forwards the four strings with Nothing as userState.
            Me.GCAsync(TN, TF, SN, PN, Nothing)
        End Sub
        
        Public Overloads Sub GCAsync(ByVal TN As String, ByVal TF As String, ByVal SN As String, ByVal PN As String, ByVal userState As Object)
            If (Me.GCOperationCompleted Is Nothing) Then
                Me.GCOperationCompleted = AddressOf Me.OnGCOperationCompleted
            End If
            ' The array must match the one in GC element for element.
            Me.InvokeAsync("GC", New Object() {TN, TF, SN, PN}, Me.GCOperationCompleted, userState)
        End Sub
        
        Private Sub OnGCOperationCompleted(ByVal arg As Object)
            If (Not (Me.GCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GCCompletedEventArgs receives the results, Error, Cancelled and UserState in
                ' that order.
                RaiseEvent GCCompleted(Me, New GCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SLM has no TN and returns nothing. The Wrapped style still sends SB, BD and TA inside
        ''' one SLM element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SLM", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SLM(ByVal SB As String, ByVal BD As String, ByVal TA As String)
            ' The returned array is discarded, but a SOAP fault still throws SoapException here,
            ' so failures of the synchronous SLM reach its caller.
            Me.Invoke("SLM", New Object() {SB, BD, TA})
        End Sub
        
        Public Overloads Sub SLMAsync(ByVal SB As String, ByVal BD As String, ByVal TA As String)
            ' This forwards SB, BD and TA with Nothing as userState.
            Me.SLMAsync(SB, BD, TA, Nothing)
        End Sub
        
        Public Overloads Sub SLMAsync(ByVal SB As String, ByVal BD As String, ByVal TA As String, ByVal userState As Object)
            If (Me.SLMOperationCompleted Is Nothing) Then
                Me.SLMOperationCompleted = AddressOf Me.OnSLMOperationCompleted
            End If
            ' SLMCompleted reports only success, failure or cancellation, since there is no value
            ' to deliver.
            Me.InvokeAsync("SLM", New Object() {SB, BD, TA}, Me.SLMOperationCompleted, userState)
        End Sub
        
        Private Sub OnSLMOperationCompleted(ByVal arg As Object)
            If (Not (Me.SLMCompletedEvent) Is Nothing) Then
                ' The cast is still needed to read Error, Cancelled and UserState, even though
                ' Results is not used.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SLM has no result, so the plain AsyncCompletedEventArgs is raised with only the
                ' error, the cancel flag and the user state.
                RaiseEvent SLMCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This cancels only the pending call that was started with the same userState. Calls
        ''' started through the overloads without a userState cannot be told apart here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The token goes to the base class. A cancelled call still runs its completion
            ' callback, which raises its event with Cancelled True if a handler is attached.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' An empty or missing url counts as not local. Any other value is parsed as an absolute
        ''' Uri, so a relative or malformed url throws UriFormatException, and that exception
        ''' reaches the constructor or the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False here before any Uri is built, so a missing Url never throws.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold. A localhost endpoint on port 8080 counts as local, while
            ' one on the default port 80 does not. The host is compared by name only,
            ' case-insensitively, so a numeric loopback address never counts.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' This is reached only for the host name localhost with a port from 1024 up.
                Return true
            End If
            ' Any other host, including a remote name or localhost on a low port, ends here.
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CKTCompletedEventHandler(ByVal sender As Object, ByVal e As CKTCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CKTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds the whole output array from InvokeAsync. Result only ever reads element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly, such as
        ''' OnCKTOperationCompleted, can build these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores Error, Cancelled and UserState, which Result checks before it
            ' touches results.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' This throws a TargetInvocationException wrapping Error if the call failed, or
                ' InvalidOperationException if it was cancelled, so a handler should check those
                ' properties first.
                Me.RaiseExceptionIfNecessary
                ' This line is reached only for a call that neither failed nor was cancelled. A
                ' null from the server comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub NTCompletedEventHandler(ByVal sender As Object, ByVal e As NTCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class NTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The same shape as the CKT args: the output array is stored as given and read only when
        ''' Result is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as it is, not copied.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result on a failed NT call throws, so check e.Error before e.Result.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is cast to String, matching the return type of the synchronous NT.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DTCompletedEventHandler(ByVal sender As Object, ByVal e As DTCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds the DT results array, and only element 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled DT call makes this property throw instead of returning a value.
                Me.RaiseExceptionIfNecessary
                ' A non-string element 0 would throw InvalidCastException from this getter.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub USVCompletedEventHandler(ByVal sender As Object, ByVal e As USVCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class USVCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This keeps USV's output array for Result to read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' If the USV call failed or was cancelled, the exception is raised here on first
                ' read.
                Me.RaiseExceptionIfNecessary
                ' The value is the same String that the synchronous USV would return.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub URCompletedEventHandler(ByVal sender As Object, ByVal e As URCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class URCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds UR's output array as passed in by OnUROperationCompleted.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failed UR call throws rather than returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub IRCompletedEventHandler(ByVal sender As Object, ByVal e As IRCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class IRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds IR's output array, and only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error and Cancelled are checked here, before the array is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DRCompletedEventHandler(ByVal sender As Object, ByVal e As DRCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds DR's output array for the Result getter.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failed or cancelled DR call throws here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GSVCompletedEventHandler(ByVal sender As Object, ByVal e As GSVCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GSVCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds GSV's output array, and only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error and Cancelled are checked before element 0 is cast to String.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GDVCompletedEventHandler(ByVal sender As Object, ByVal e As GDVCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GDVCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds GDV's output array, the same shape as GSV's.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failed or cancelled GDV call throws here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GVFPSCompletedEventHandler(ByVal sender As Object, ByVal e As GVFPSCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GVFPSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds GVFPS's output array, whose element 0 is itself a String().
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Error and Cancelled are checked before the String() in element 0 is touched.
                Me.RaiseExceptionIfNecessary
                ' CType to String() hands back the array from element 0, not a copy.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GRCompletedEventHandler(ByVal sender As Object, ByVal e As GRCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds GR's output array, whose element 0 is itself an Object().
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object()
            Get
                ' Reading Result after a failed or cancelled GR call throws here.
                Me.RaiseExceptionIfNecessary
                ' The Object() from element 0 is returned as is, so each item keeps whatever type
                ' the serializer gave it.
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GCCompletedEventHandler(ByVal sender As Object, ByVal e As GCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds GC's output array, and only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error and Cancelled are checked here, before the array is read.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is cast to String, matching the return type of the synchronous GC.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SLMCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
End Namespace
