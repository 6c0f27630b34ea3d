' Wraps a SOAP service contract in a client object. Each public operation hands its arguments,
' unchanged and in the same order, to the channel that ClientBase builds from the chosen
' constructor's endpoint settings, then returns whatever the service sends back. Control runs from
' caller to wrapper to channel to service, and nothing on the client side validates, caches or
' transforms the data. The only shared state is the channel and its communication state in the
' base class, which opens on first use; once it is faulted, every later call fails until the
' instance is replaced. Most operations come as a blocking call plus a Task-returning twin, and
' the SetupV2xx family repeats one long argument list, with each later variant appending new
' trailing arguments.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.ServiceModel

Namespace MRCPAPIV2
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class MRCPIAPIV2SoapClient
        Inherits System.ServiceModel.ClientBase(Of BelviLio.MRCPAPIV2.MRCPIAPIV2Soap)
        Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap
        
        ''' <summary>
        ''' Reads the endpoint for this contract from the application configuration. If no endpoint
        ''' matches, or more than one does, the base constructor throws InvalidOperationException,
        ''' so a configuration that lists several endpoints for this contract needs the named
        ''' overload instead.
        ''' </summary>
        Public Sub New()
            ' Only configuration is resolved here; no message is sent. The channel opens when an
            ' operation first touches Channel, so an unreachable or wrong address shows up at the
            ' first call rather than at construction.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the endpoint element whose name equals endpointConfigurationName, so the string
        ''' must match the configuration entry exactly.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' An unknown or ambiguous name makes the base constructor throw at this point, before
            ' any operation can be called. That makes a misspelled name an early, visible failure
            ' rather than a later network error.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviors from the named configuration entry but replaces its address
        ''' with remoteAddress. One configuration entry can therefore be pointed at different hosts,
        ''' and the string must parse as an absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' The address override applies only to this instance; other clients built from the
            ' same configuration name keep the configured address.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string overload, but an EndpointAddress can also carry an identity and
        ''' address headers, which the base class attaches to outgoing messages.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, and no configuration file is read. Timeouts, message
        ''' size limits and security settings must already be set on the binding object passed in,
        ''' because nothing else supplies them.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Blocks the calling thread until the service replies or the binding's send timeout
        ''' expires. A transport failure raises CommunicationException, a timeout raises
        ''' TimeoutException, and a service-side error arrives as FaultException; after a
        ''' communication failure this instance may be faulted and must be aborted and recreated.
        ''' </summary>
        Public Function HelloWorld(ByVal webKey As String, ByVal regkey As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.HelloWorld
            ' Channel opens the client automatically if Open was never called, so the first
            ' operation on a new instance also pays the connection cost. DebuggerStepThrough on
            ' the class makes Step Into pass over this body.
            Return MyBase.Channel.HelloWorld(webKey, regkey)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task without awaiting it, so no code here runs after the reply.
        ''' The result, or any fault from the exchange, is observed where the caller awaits. Errors
        ''' raised while obtaining Channel itself, such as on a closed client, still throw
        ''' synchronously from this call.
        ''' </summary>
        Public Function HelloWorldAsync(ByVal webKey As String, ByVal regkey As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.HelloWorldAsync
            Return MyBase.Channel.HelloWorldAsync(webKey, regkey)
        End Function
        
        ''' <summary>
        ''' Uses the same two leading strings as HelloWorld. VB parameter names are
        ''' case-insensitive, so webKey here and webkey in the other operations are interchangeable
        ''' for callers who use named arguments.
        ''' </summary>
        Public Function Ping(ByVal webKey As String, ByVal regkey As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.Ping
            ' The reply string is returned exactly as the service produced it; any meaning, such
            ' as success text, has to be interpreted by the caller.
            Return MyBase.Channel.Ping(webKey, regkey)
        End Function
        
        ''' <summary>
        ''' The caller owns this client instance and decides when to close it. Closing should wait
        ''' until tasks started here have completed, since they all run over this instance's
        ''' channel.
        ''' </summary>
        Public Function PingAsync(ByVal webKey As String, ByVal regkey As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.PingAsync
            Return MyBase.Channel.PingAsync(webKey, regkey)
        End Function
        
        ''' <summary>
        ''' Sends app_version as a third string after the two leading values. The String result
        ''' comes back untouched, so parsing or comparing it is left to the caller.
        ''' </summary>
        Public Function Version(ByVal webkey As String, ByVal regkey As String, ByVal app_version As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.Version
            ' Positional forwarding means webkey, regkey and app_version must stay in this order,
            ' because all three are Strings and a swap would still compile.
            Return MyBase.Channel.Version(webkey, regkey, app_version)
        End Function
        
        ''' <summary>
        ''' Takes the same three strings in the same order as Version and returns a Task of the
        ''' service's string reply, surfacing failures when awaited.
        ''' </summary>
        Public Function VersionAsync(ByVal webkey As String, ByVal regkey As String, ByVal app_version As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.VersionAsync
            Return MyBase.Channel.VersionAsync(webkey, regkey, app_version)
        End Function
        
        ''' <summary>
        ''' Has the same shape as Version and FrameWork: two leading strings plus one version
        ''' string. Switching between these operations therefore changes only which channel method
        ''' is invoked, not how the arguments are prepared.
        ''' </summary>
        Public Function OS(ByVal webkey As String, ByVal regkey As String, ByVal os_version As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.OS
            ' os_version is passed as supplied; no format is imposed on this side, so whatever
            ' string the caller builds is what the service receives.
            Return MyBase.Channel.OS(webkey, regkey, os_version)
        End Function
        
        ''' <summary>
        ''' This is the Task form of OS, with identical argument order and result type wrapped in a
        ''' Task.
        ''' </summary>
        Public Function OSAsync(ByVal webkey As String, ByVal regkey As String, ByVal os_version As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.OSAsync
            Return MyBase.Channel.OSAsync(webkey, regkey, os_version)
        End Function
        
        ''' <summary>
        ''' Sends framework_version as the third string; like OS and Version, it returns the
        ''' service's String unchanged.
        ''' </summary>
        Public Function FrameWork(ByVal webkey As String, ByVal regkey As String, ByVal framework_version As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.FrameWork
            Return MyBase.Channel.FrameWork(webkey, regkey, framework_version)
        End Function
        
        ''' <summary>
        ''' This is the Task form of FrameWork. Exceptions from the exchange appear when the
        ''' returned Task is awaited, not at this line.
        ''' </summary>
        Public Function FrameWorkAsync(ByVal webkey As String, ByVal regkey As String, ByVal framework_version As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.FrameWorkAsync
            Return MyBase.Channel.FrameWorkAsync(webkey, regkey, framework_version)
        End Function
        
        ''' <summary>
        ''' This is the only operation here that returns Boolean. A failed exchange throws instead
        ''' of returning False, so a caller must catch exceptions to tell a False answer from the
        ''' service apart from a call that never completed.
        ''' </summary>
        Public Function License(ByVal webkey As String, ByVal regkey As String) As Boolean Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.License
            ' The Boolean is deserialized from the service's reply and returned directly. There is
            ' no default value and no fallback on error.
            Return MyBase.Channel.License(webkey, regkey)
        End Function
        
        ''' <summary>
        ''' A faulted or timed-out request surfaces as an exception when the Task is awaited, never
        ''' as a completed False result.
        ''' </summary>
        Public Function LicenseAsync(ByVal webkey As String, ByVal regkey As String) As System.Threading.Tasks.Task(Of Boolean) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.LicenseAsync
            Return MyBase.Channel.LicenseAsync(webkey, regkey)
        End Function
        
        ''' <summary>
        ''' Sends 54 positional values: the two leading strings, the installdate Date, then the
        ''' remaining settings as a mix of String, Integer and Boolean. Nothing checks these values
        ''' on this side, so validation rests with the caller and the service.
        ''' </summary>
        Public Function SetupV250(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV250
            ' Arguments are forwarded strictly by position. Many neighbouring parameters are
            ' Strings or Booleans, so two swapped arguments of the same type still compile and
            ' silently send each value under the other's element. Any edit to this list must keep
            ' exactly the order of the channel method it calls.
            Return MyBase.Channel.SetupV250(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment)
        End Function
        
        ''' <summary>
        ''' Takes the same 54 values in the same order as SetupV250 and returns a Task of the
        ''' service's string reply.
        ''' </summary>
        Public Function SetupV250Async(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV250Async
            ' The positional rule of SetupV250 holds here too: argument order on this line must
            ' mirror the parameter order above, value for value.
            Return MyBase.Channel.SetupV250Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment)
        End Function
        
        ''' <summary>
        ''' Equals SetupV250 plus b2benabled as the 55th and final argument. Every earlier position
        ''' is unchanged, so a caller moving up from SetupV250 only appends one Boolean.
        ''' </summary>
        Public Function SetupV257(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV257
            ' Example: calling this with b2benabled set to True sends the same first 54 values
            ' SetupV250 would send, followed by True in position 55.
            Return MyBase.Channel.SetupV257(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled)
        End Function
        
        ''' <summary>
        ''' This is the Task form of SetupV257, with 55 arguments in the same order and the reply
        ''' delivered when the Task completes.
        ''' </summary>
        Public Function SetupV257Async(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV257Async
            Return MyBase.Channel.SetupV257Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled)
        End Function
        
        ''' <summary>
        ''' Extends SetupV257 with paycodenabled (Boolean) and orderdat (String) at positions 56 and
        ''' 57, for 57 arguments in all.
        ''' </summary>
        Public Function SetupV258(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV258
            ' The trailing b2benabled, paycodenabled, orderdat sequence must stay in this order.
            ' Swapping the two adjacent Booleans compiles without complaint and sends each flag
            ' under the other's name.
            Return MyBase.Channel.SetupV258(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat)
        End Function
        
        ''' <summary>
        ''' This is the Task form of SetupV258: 57 arguments in the same order, with the reply or
        ''' any fault observed on await.
        ''' </summary>
        Public Function SetupV258Async(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV258Async
            Return MyBase.Channel.SetupV258Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat)
        End Function
        
        ''' <summary>
        ''' Adds cpmiscchargefee as String argument 58, after orderdat. It is distinct from
        ''' cpmisccharge at position 39, and both are Strings, so each must receive its own value
        ''' when the list is filled.
        ''' </summary>
        Public Function SetupV259(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV259
            ' Example: the values SetupV258 would send occupy positions 1 to 57 unchanged here,
            ' and cpmiscchargefee is appended as the 58th.
            Return MyBase.Channel.SetupV259(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee)
        End Function
        
        ''' <summary>
        ''' This is the Task form of SetupV259: 58 arguments in the same order, with results and
        ''' errors surfacing where the caller awaits.
        ''' </summary>
        Public Function SetupV259Async(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV259Async
            Return MyBase.Channel.SetupV259Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee)
        End Function
        
        ''' <summary>
        ''' Adds loglevel as Integer argument 59. It is passed exactly as given, with no range check
        ''' here, so any bounds on it belong to the service.
        ''' </summary>
        Public Function SetupV2510(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV2510
            ' timer, fullsyntimer and loglevel are the only Integer parameters in the list, at
            ' positions 12, 13 and 59. Their units and limits are not defined in this class, so
            ' callers must take them from the service's expectations.
            Return MyBase.Channel.SetupV2510(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel)
        End Function
        
        ''' <summary>
        ''' This is the Task form of SetupV2510, with all 59 arguments passed through in the same
        ''' order.
        ''' </summary>
        Public Function SetupV2510Async(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV2510Async
            Return MyBase.Channel.SetupV2510Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel)
        End Function
        
        ''' <summary>
        ''' Adds serviceenabled as Boolean argument 60, appended after loglevel; the 59 earlier
        ''' positions keep their SetupV2510 meaning.
        ''' </summary>
        Public Function SetupV2513(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer, ByVal serviceenabled As Boolean) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV2513
            ' Example: moving from SetupV2510 to this method sends the same 59 values first and
            ' then serviceenabled as the 60th. Only the operation name on the channel and the one
            ' trailing Boolean differ.
            Return MyBase.Channel.SetupV2513(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled)
        End Function
        
        ''' <summary>
        ''' This is the Task form of SetupV2513, with 60 arguments in the same order and the reply
        ''' available once the Task completes.
        ''' </summary>
        Public Function SetupV2513Async(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer, ByVal serviceenabled As Boolean) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV2513Async
            Return MyBase.Channel.SetupV2513Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled)
        End Function
        
        ''' <summary>
        ''' This is the longest variant, with 62 arguments: precommitenabled (Boolean) and
        ''' precommitsp (String) follow serviceenabled. It is a blocking call, so a caller that must
        ''' keep its own thread free can wrap it in Task.Run.
        ''' </summary>
        Public Function SetupV2524(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer, ByVal serviceenabled As Boolean, ByVal precommitenabled As Boolean, ByVal precommitsp As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV2524
            ' Values 1 to 60 travel exactly as in SetupV2513, then precommitenabled at 61 and
            ' precommitsp at 62. Choosing this method over an earlier Setup variant changes only
            ' which service operation runs and how many trailing values go with it.
            Return MyBase.Channel.SetupV2524(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled, precommitenabled, precommitsp)
        End Function
        
    End Class
    
End Namespace
