' Exposes three versions of a remote setup operation on a WCF SOAP client, each in a blocking form
' that returns a String and a task-based form that returns a Task(Of String). Every method passes
' its arguments, unchanged and in the order received, to the operation of the same name on the
' channel that ClientBase supplies, and hands back whatever that call returns. No fields are kept,
' and the six methods need no particular call order; the only thing they share is the base class's
' channel. SetupV296 repeats the SetupV291 list and adds cust_lst_sal_dat_filter at the end, and
' SetupV2917 repeats that list and adds CustomItemAttrEnabled at the end, so the versions differ
' only in their last parameters.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace MRCPAPIV2
    
    Partial Public Class MRCPIAPIV2SoapClient
        Inherits System.ServiceModel.ClientBase(Of BelviLio.MRCPAPIV2.MRCPIAPIV2Soap)
        Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap
        
        ''' <summary>
        ''' Sends the SetupV291 request synchronously, so the calling thread waits until the service
        ''' answers or the binding's timeout expires. The string it returns is the service's reply
        ''' exactly as received; nothing here parses or checks it, so the caller has to read success
        ''' or failure from that text. No argument is validated on the way out: Nothing or empty
        ''' strings, a zero or negative timer, fullsyntimer, loglevel or batch_update_size, and a
        ''' Date left unassigned (Date.MinValue by default) are all sent as given, and any rejection
        ''' comes from the service.
        ''' </summary>
        Public Function SetupV291(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer, ByVal serviceenabled As Boolean, ByVal precommitenabled As Boolean, ByVal precommitsp As String, ByVal postcommitenabled As Boolean, ByVal postcommitsp As String, ByVal prc_ovrd_code As String, ByVal business_nam_enable As Boolean, ByVal noninv_enabled As Boolean, ByVal noninvqty_field As String, ByVal PriceCheck_enabled As Boolean, ByVal PriceCheckCustID As String, ByVal newItemPriority As Boolean, ByVal orderIdAsPO As Boolean, ByVal cpgiftcardcod As String, ByVal item_prof_enabled As Boolean, ByVal gc_pin_enabled As Boolean, ByVal Order_Confirm As Boolean, ByVal Call_Back As Boolean, ByVal Multi_Inv As Boolean, ByVal StateAbbrEnable As Boolean, ByVal descfield3 As String, ByVal descfield4 As String, ByVal b2bhistmonths As Integer, ByVal AltStockUnit As Boolean, ByVal AltStockLabel As String, ByVal CPCustType As String, ByVal NextCustNumEnabled As Boolean, ByVal CPItemCost As String, ByVal CPLoyaltyEnabled As Boolean, ByVal CPNewCustLoyaltyEnabled As Boolean, ByVal CPCustLoyaltyProgram As String, ByVal UIDV2Enabled As Boolean, ByVal CheckUpdateHist As Boolean, ByVal UserBeforeAfterEnabled As Boolean, ByVal LoyaltyRedeemEnabled As Boolean, ByVal cpLoyaltyPaycode As String, ByVal MultiStoreEnabled As Boolean, ByVal CustByCatEnabled As Boolean, ByVal CustCatValue As String, ByVal ImpOrdersByTime As Boolean, ByVal ImpOrdersByTimeStart As String, ByVal ImpOrdersByTimeEnd As String, ByVal NewItemCreate As Boolean, ByVal NewItemTemplate As String, ByVal SLS_REPEnabled As Boolean, ByVal CustPhoneEnable As Boolean, ByVal batch_update_size As Integer, ByVal gfc_date_filter As Date, ByVal Cust_Template_Enabled As Boolean, ByVal Cust_Template_Num As String, ByVal ProfitCenterEnabled As Boolean, ByVal rest_api As String) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV291
            ' Arguments are matched by position, not by name, so this list must follow the
            ' interface method's parameter order exactly. Many neighbouring parameters share a
            ' type, such as the long runs of String and Boolean values, so swapping two of them
            ' still compiles and silently sends each value in the other's place. For example, a
            ' caller who means timer 5 and fullsyntimer 60 but passes them in reverse order
            ' produces timer 60 and fullsyntimer 5 on the wire, with no error here. Communication
            ' failures and SOAP faults are raised by the WCF channel as exceptions rather than
            ' returned as a string.
            Return MyBase.Channel.SetupV291(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled, precommitenabled, precommitsp, postcommitenabled, postcommitsp, prc_ovrd_code, business_nam_enable, noninv_enabled, noninvqty_field, PriceCheck_enabled, PriceCheckCustID, newItemPriority, orderIdAsPO, cpgiftcardcod, item_prof_enabled, gc_pin_enabled, Order_Confirm, Call_Back, Multi_Inv, StateAbbrEnable, descfield3, descfield4, b2bhistmonths, AltStockUnit, AltStockLabel, CPCustType, NextCustNumEnabled, CPItemCost, CPLoyaltyEnabled, CPNewCustLoyaltyEnabled, CPCustLoyaltyProgram, UIDV2Enabled, CheckUpdateHist, UserBeforeAfterEnabled, LoyaltyRedeemEnabled, cpLoyaltyPaycode, MultiStoreEnabled, CustByCatEnabled, CustCatValue, ImpOrdersByTime, ImpOrdersByTimeStart, ImpOrdersByTimeEnd, NewItemCreate, NewItemTemplate, SLS_REPEnabled, CustPhoneEnable, batch_update_size, gfc_date_filter, Cust_Template_Enabled, Cust_Template_Num, ProfitCenterEnabled, rest_api)
        End Function
        
        ''' <summary>
        ''' Task-based counterpart of SetupV291 with an identical parameter list. Each form
        ''' implements its own interface member, and the compiler checks each signature only against
        ''' that member. So when a parameter is added, removed or reordered, both this method and
        ''' the blocking SetupV291 must be changed the same way, or the two entry points will send
        ''' different requests. Callers that must not block, such as UI event handlers, should use
        ''' this form and await the task it returns.
        ''' </summary>
        Public Function SetupV291Async( _
                    ByVal webkey As String,  _
                    ByVal regkey As String,  _
                    ByVal installdate As Date,  _
                    ByVal cpdbsource As String,  _
                    ByVal cpdatabase As String,  _
                    ByVal cpdbuser As String,  _
                    ByVal cpdbpassword As String,  _
                    ByVal cpstoreid As String,  _
                    ByVal modretuser As String,  _
                    ByVal modretpassword As String,  _
                    ByVal modretwebservicekey As String,  _
                    ByVal timer As Integer,  _
                    ByVal fullsyntimer As Integer,  _
                    ByVal ordersenabled As Boolean,  _
                    ByVal cpstationid As String,  _
                    ByVal cpdrawerid As String,  _
                    ByVal cppayment As String,  _
                    ByVal cpslsrep As String,  _
                    ByVal cpcurncycod As String,  _
                    ByVal cptaxcod As String,  _
                    ByVal cpinvloc As String,  _
                    ByVal cpprice As String,  _
                    ByVal cpslsprice As String,  _
                    ByVal cpplanpromo As Boolean,  _
                    ByVal cpbarcodtype As String,  _
                    ByVal cpimptype As String,  _
                    ByVal weborderno As Boolean,  _
                    ByVal webcardtype As String,  _
                    ByVal webcardcpfield As String,  _
                    ByVal shipenabled As Boolean,  _
                    ByVal cphtmldesc As Boolean,  _
                    ByVal smtphost As String,  _
                    ByVal smtpport As String,  _
                    ByVal smtpto As String,  _
                    ByVal smtpfrom As String,  _
                    ByVal smtpenable As Boolean,  _
                    ByVal smtpordersuccess As Boolean,  _
                    ByVal smtporderfailed As Boolean,  _
                    ByVal cpmisccharge As String,  _
                    ByVal invbylocenabled As Boolean,  _
                    ByVal debugenabled As Boolean,  _
                    ByVal autoupdate As Boolean,  _
                    ByVal autoimport As Boolean,  _
                    ByVal singledrawer As Boolean,  _
                    ByVal itemdescfield As String,  _
                    ByVal orderpayments As Boolean,  _
                    ByVal catalogname As String,  _
                    ByVal gfcenabled As Boolean,  _
                    ByVal miscchargetax As Boolean,  _
                    ByVal cpliabilitypayment As String,  _
                    ByVal customselectmode As Boolean,  _
                    ByVal customitemselect As String,  _
                    ByVal customgriddedselect As String,  _
                    ByVal cpgcpayment As String,  _
                    ByVal b2benabled As Boolean,  _
                    ByVal paycodenabled As Boolean,  _
                    ByVal orderdat As String,  _
                    ByVal cpmiscchargefee As String,  _
                    ByVal loglevel As Integer,  _
                    ByVal serviceenabled As Boolean,  _
                    ByVal precommitenabled As Boolean,  _
                    ByVal precommitsp As String,  _
                    ByVal postcommitenabled As Boolean,  _
                    ByVal postcommitsp As String,  _
                    ByVal prc_ovrd_code As String,  _
                    ByVal business_nam_enable As Boolean,  _
                    ByVal noninv_enabled As Boolean,  _
                    ByVal noninvqty_field As String,  _
                    ByVal PriceCheck_enabled As Boolean,  _
                    ByVal PriceCheckCustID As String,  _
                    ByVal newItemPriority As Boolean,  _
                    ByVal orderIdAsPO As Boolean,  _
                    ByVal cpgiftcardcod As String,  _
                    ByVal item_prof_enabled As Boolean,  _
                    ByVal gc_pin_enabled As Boolean,  _
                    ByVal Order_Confirm As Boolean,  _
                    ByVal Call_Back As Boolean,  _
                    ByVal Multi_Inv As Boolean,  _
                    ByVal StateAbbrEnable As Boolean,  _
                    ByVal descfield3 As String,  _
                    ByVal descfield4 As String,  _
                    ByVal b2bhistmonths As Integer,  _
                    ByVal AltStockUnit As Boolean,  _
                    ByVal AltStockLabel As String,  _
                    ByVal CPCustType As String,  _
                    ByVal NextCustNumEnabled As Boolean,  _
                    ByVal CPItemCost As String,  _
                    ByVal CPLoyaltyEnabled As Boolean,  _
                    ByVal CPNewCustLoyaltyEnabled As Boolean,  _
                    ByVal CPCustLoyaltyProgram As String,  _
                    ByVal UIDV2Enabled As Boolean,  _
                    ByVal CheckUpdateHist As Boolean,  _
                    ByVal UserBeforeAfterEnabled As Boolean,  _
                    ByVal LoyaltyRedeemEnabled As Boolean,  _
                    ByVal cpLoyaltyPaycode As String,  _
                    ByVal MultiStoreEnabled As Boolean,  _
                    ByVal CustByCatEnabled As Boolean,  _
                    ByVal CustCatValue As String,  _
                    ByVal ImpOrdersByTime As Boolean,  _
                    ByVal ImpOrdersByTimeStart As String,  _
                    ByVal ImpOrdersByTimeEnd As String,  _
                    ByVal NewItemCreate As Boolean,  _
                    ByVal NewItemTemplate As String,  _
                    ByVal SLS_REPEnabled As Boolean,  _
                    ByVal CustPhoneEnable As Boolean,  _
                    ByVal batch_update_size As Integer,  _
                    ByVal gfc_date_filter As Date,  _
                    ByVal Cust_Template_Enabled As Boolean,  _
                    ByVal Cust_Template_Num As String,  _
                    ByVal ProfitCenterEnabled As Boolean,  _
                    ByVal rest_api As String) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV291Async
            ' The channel's task is returned as is, not awaited inside this method, so no
            ' continuation is set up here and the caller keeps control of the synchronization
            ' context. The caller sees completion, the reply string and any fault only by awaiting
            ' or otherwise observing the returned task. A caller that discards the task never
            ' learns whether the setup reached the service. The forwarding list must match the one
            ' on the blocking SetupV291 line argument for argument.
            Return MyBase.Channel.SetupV291Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled, precommitenabled, precommitsp, postcommitenabled, postcommitsp, prc_ovrd_code, business_nam_enable, noninv_enabled, noninvqty_field, PriceCheck_enabled, PriceCheckCustID, newItemPriority, orderIdAsPO, cpgiftcardcod, item_prof_enabled, gc_pin_enabled, Order_Confirm, Call_Back, Multi_Inv, StateAbbrEnable, descfield3, descfield4, b2bhistmonths, AltStockUnit, AltStockLabel, CPCustType, NextCustNumEnabled, CPItemCost, CPLoyaltyEnabled, CPNewCustLoyaltyEnabled, CPCustLoyaltyProgram, UIDV2Enabled, CheckUpdateHist, UserBeforeAfterEnabled, LoyaltyRedeemEnabled, cpLoyaltyPaycode, MultiStoreEnabled, CustByCatEnabled, CustCatValue, ImpOrdersByTime, ImpOrdersByTimeStart, ImpOrdersByTimeEnd, NewItemCreate, NewItemTemplate, SLS_REPEnabled, CustPhoneEnable, batch_update_size, gfc_date_filter, Cust_Template_Enabled, Cust_Template_Num, ProfitCenterEnabled, rest_api)
        End Function
        
        ''' <summary>
        ''' Sends SetupV296, which carries every SetupV291 argument plus cust_lst_sal_dat_filter at
        ''' the end. A caller moving from SetupV291 can keep its whole argument list and add one
        ''' Date as the last argument. If that Date is never assigned, Date.MinValue is sent, and
        ''' the service receives it as a real date rather than as a missing value. Like the other
        ''' blocking forms, it waits for the reply and returns it without interpreting it.
        ''' </summary>
        Public Function SetupV296(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer, ByVal serviceenabled As Boolean, ByVal precommitenabled As Boolean, ByVal precommitsp As String, ByVal postcommitenabled As Boolean, ByVal postcommitsp As String, ByVal prc_ovrd_code As String, ByVal business_nam_enable As Boolean, ByVal noninv_enabled As Boolean, ByVal noninvqty_field As String, ByVal PriceCheck_enabled As Boolean, ByVal PriceCheckCustID As String, ByVal newItemPriority As Boolean, ByVal orderIdAsPO As Boolean, ByVal cpgiftcardcod As String, ByVal item_prof_enabled As Boolean, ByVal gc_pin_enabled As Boolean, ByVal Order_Confirm As Boolean, ByVal Call_Back As Boolean, ByVal Multi_Inv As Boolean, ByVal StateAbbrEnable As Boolean, ByVal descfield3 As String, ByVal descfield4 As String, ByVal b2bhistmonths As Integer, ByVal AltStockUnit As Boolean, ByVal AltStockLabel As String, ByVal CPCustType As String, ByVal NextCustNumEnabled As Boolean, ByVal CPItemCost As String, ByVal CPLoyaltyEnabled As Boolean, ByVal CPNewCustLoyaltyEnabled As Boolean, ByVal CPCustLoyaltyProgram As String, ByVal UIDV2Enabled As Boolean, ByVal CheckUpdateHist As Boolean, ByVal UserBeforeAfterEnabled As Boolean, ByVal LoyaltyRedeemEnabled As Boolean, ByVal cpLoyaltyPaycode As String, ByVal MultiStoreEnabled As Boolean, ByVal CustByCatEnabled As Boolean, ByVal CustCatValue As String, ByVal ImpOrdersByTime As Boolean, ByVal ImpOrdersByTimeStart As String, ByVal ImpOrdersByTimeEnd As String, ByVal NewItemCreate As Boolean, ByVal NewItemTemplate As String, ByVal SLS_REPEnabled As Boolean, ByVal CustPhoneEnable As Boolean, ByVal batch_update_size As Integer, ByVal gfc_date_filter As Date, ByVal Cust_Template_Enabled As Boolean, ByVal Cust_Template_Num As String, ByVal ProfitCenterEnabled As Boolean, ByVal rest_api As String, ByVal cust_lst_sal_dat_filter As Date) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV296
            ' Positional forwarding again means this list must mirror the interface method's
            ' order. The only difference from the SetupV291 forwarding line is the final
            ' cust_lst_sal_dat_filter argument. Keeping the shared arguments in exactly the same
            ' sequence across all three versions lets one version be changed into another by
            ' adding or removing arguments at the end only.
            Return MyBase.Channel.SetupV296(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled, precommitenabled, precommitsp, postcommitenabled, postcommitsp, prc_ovrd_code, business_nam_enable, noninv_enabled, noninvqty_field, PriceCheck_enabled, PriceCheckCustID, newItemPriority, orderIdAsPO, cpgiftcardcod, item_prof_enabled, gc_pin_enabled, Order_Confirm, Call_Back, Multi_Inv, StateAbbrEnable, descfield3, descfield4, b2bhistmonths, AltStockUnit, AltStockLabel, CPCustType, NextCustNumEnabled, CPItemCost, CPLoyaltyEnabled, CPNewCustLoyaltyEnabled, CPCustLoyaltyProgram, UIDV2Enabled, CheckUpdateHist, UserBeforeAfterEnabled, LoyaltyRedeemEnabled, cpLoyaltyPaycode, MultiStoreEnabled, CustByCatEnabled, CustCatValue, ImpOrdersByTime, ImpOrdersByTimeStart, ImpOrdersByTimeEnd, NewItemCreate, NewItemTemplate, SLS_REPEnabled, CustPhoneEnable, batch_update_size, gfc_date_filter, Cust_Template_Enabled, Cust_Template_Num, ProfitCenterEnabled, rest_api, cust_lst_sal_dat_filter)
        End Function
        
        ''' <summary>
        ''' Task-based counterpart of SetupV296. Its declaration must list the same parameters in
        ''' the same order as the blocking SetupV296, ending with cust_lst_sal_dat_filter, because
        ''' each form is bound by its Implements clause to a separate interface member. Renaming
        ''' this method without updating that clause breaks compilation, because the interface would
        ''' then be left without an implementation.
        ''' </summary>
        Public Function SetupV296Async( _
                    ByVal webkey As String,  _
                    ByVal regkey As String,  _
                    ByVal installdate As Date,  _
                    ByVal cpdbsource As String,  _
                    ByVal cpdatabase As String,  _
                    ByVal cpdbuser As String,  _
                    ByVal cpdbpassword As String,  _
                    ByVal cpstoreid As String,  _
                    ByVal modretuser As String,  _
                    ByVal modretpassword As String,  _
                    ByVal modretwebservicekey As String,  _
                    ByVal timer As Integer,  _
                    ByVal fullsyntimer As Integer,  _
                    ByVal ordersenabled As Boolean,  _
                    ByVal cpstationid As String,  _
                    ByVal cpdrawerid As String,  _
                    ByVal cppayment As String,  _
                    ByVal cpslsrep As String,  _
                    ByVal cpcurncycod As String,  _
                    ByVal cptaxcod As String,  _
                    ByVal cpinvloc As String,  _
                    ByVal cpprice As String,  _
                    ByVal cpslsprice As String,  _
                    ByVal cpplanpromo As Boolean,  _
                    ByVal cpbarcodtype As String,  _
                    ByVal cpimptype As String,  _
                    ByVal weborderno As Boolean,  _
                    ByVal webcardtype As String,  _
                    ByVal webcardcpfield As String,  _
                    ByVal shipenabled As Boolean,  _
                    ByVal cphtmldesc As Boolean,  _
                    ByVal smtphost As String,  _
                    ByVal smtpport As String,  _
                    ByVal smtpto As String,  _
                    ByVal smtpfrom As String,  _
                    ByVal smtpenable As Boolean,  _
                    ByVal smtpordersuccess As Boolean,  _
                    ByVal smtporderfailed As Boolean,  _
                    ByVal cpmisccharge As String,  _
                    ByVal invbylocenabled As Boolean,  _
                    ByVal debugenabled As Boolean,  _
                    ByVal autoupdate As Boolean,  _
                    ByVal autoimport As Boolean,  _
                    ByVal singledrawer As Boolean,  _
                    ByVal itemdescfield As String,  _
                    ByVal orderpayments As Boolean,  _
                    ByVal catalogname As String,  _
                    ByVal gfcenabled As Boolean,  _
                    ByVal miscchargetax As Boolean,  _
                    ByVal cpliabilitypayment As String,  _
                    ByVal customselectmode As Boolean,  _
                    ByVal customitemselect As String,  _
                    ByVal customgriddedselect As String,  _
                    ByVal cpgcpayment As String,  _
                    ByVal b2benabled As Boolean,  _
                    ByVal paycodenabled As Boolean,  _
                    ByVal orderdat As String,  _
                    ByVal cpmiscchargefee As String,  _
                    ByVal loglevel As Integer,  _
                    ByVal serviceenabled As Boolean,  _
                    ByVal precommitenabled As Boolean,  _
                    ByVal precommitsp As String,  _
                    ByVal postcommitenabled As Boolean,  _
                    ByVal postcommitsp As String,  _
                    ByVal prc_ovrd_code As String,  _
                    ByVal business_nam_enable As Boolean,  _
                    ByVal noninv_enabled As Boolean,  _
                    ByVal noninvqty_field As String,  _
                    ByVal PriceCheck_enabled As Boolean,  _
                    ByVal PriceCheckCustID As String,  _
                    ByVal newItemPriority As Boolean,  _
                    ByVal orderIdAsPO As Boolean,  _
                    ByVal cpgiftcardcod As String,  _
                    ByVal item_prof_enabled As Boolean,  _
                    ByVal gc_pin_enabled As Boolean,  _
                    ByVal Order_Confirm As Boolean,  _
                    ByVal Call_Back As Boolean,  _
                    ByVal Multi_Inv As Boolean,  _
                    ByVal StateAbbrEnable As Boolean,  _
                    ByVal descfield3 As String,  _
                    ByVal descfield4 As String,  _
                    ByVal b2bhistmonths As Integer,  _
                    ByVal AltStockUnit As Boolean,  _
                    ByVal AltStockLabel As String,  _
                    ByVal CPCustType As String,  _
                    ByVal NextCustNumEnabled As Boolean,  _
                    ByVal CPItemCost As String,  _
                    ByVal CPLoyaltyEnabled As Boolean,  _
                    ByVal CPNewCustLoyaltyEnabled As Boolean,  _
                    ByVal CPCustLoyaltyProgram As String,  _
                    ByVal UIDV2Enabled As Boolean,  _
                    ByVal CheckUpdateHist As Boolean,  _
                    ByVal UserBeforeAfterEnabled As Boolean,  _
                    ByVal LoyaltyRedeemEnabled As Boolean,  _
                    ByVal cpLoyaltyPaycode As String,  _
                    ByVal MultiStoreEnabled As Boolean,  _
                    ByVal CustByCatEnabled As Boolean,  _
                    ByVal CustCatValue As String,  _
                    ByVal ImpOrdersByTime As Boolean,  _
                    ByVal ImpOrdersByTimeStart As String,  _
                    ByVal ImpOrdersByTimeEnd As String,  _
                    ByVal NewItemCreate As Boolean,  _
                    ByVal NewItemTemplate As String,  _
                    ByVal SLS_REPEnabled As Boolean,  _
                    ByVal CustPhoneEnable As Boolean,  _
                    ByVal batch_update_size As Integer,  _
                    ByVal gfc_date_filter As Date,  _
                    ByVal Cust_Template_Enabled As Boolean,  _
                    ByVal Cust_Template_Num As String,  _
                    ByVal ProfitCenterEnabled As Boolean,  _
                    ByVal rest_api As String,  _
                    ByVal cust_lst_sal_dat_filter As Date) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV296Async
            ' Returns the channel's task without awaiting it, as SetupV291Async does, so any fault
            ' shows up only when the caller awaits. The last argument, cust_lst_sal_dat_filter, is
            ' the only one not in the SetupV291Async forwarding list, and it must stay last so the
            ' shared arguments keep their positions.
            Return MyBase.Channel.SetupV296Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled, precommitenabled, precommitsp, postcommitenabled, postcommitsp, prc_ovrd_code, business_nam_enable, noninv_enabled, noninvqty_field, PriceCheck_enabled, PriceCheckCustID, newItemPriority, orderIdAsPO, cpgiftcardcod, item_prof_enabled, gc_pin_enabled, Order_Confirm, Call_Back, Multi_Inv, StateAbbrEnable, descfield3, descfield4, b2bhistmonths, AltStockUnit, AltStockLabel, CPCustType, NextCustNumEnabled, CPItemCost, CPLoyaltyEnabled, CPNewCustLoyaltyEnabled, CPCustLoyaltyProgram, UIDV2Enabled, CheckUpdateHist, UserBeforeAfterEnabled, LoyaltyRedeemEnabled, cpLoyaltyPaycode, MultiStoreEnabled, CustByCatEnabled, CustCatValue, ImpOrdersByTime, ImpOrdersByTimeStart, ImpOrdersByTimeEnd, NewItemCreate, NewItemTemplate, SLS_REPEnabled, CustPhoneEnable, batch_update_size, gfc_date_filter, Cust_Template_Enabled, Cust_Template_Num, ProfitCenterEnabled, rest_api, cust_lst_sal_dat_filter)
        End Function
        
        ''' <summary>
        ''' Sends SetupV2917, which has the longest list here: the SetupV296 arguments followed by
        ''' CustomItemAttrEnabled. The new argument is a required Boolean with no default, so every
        ''' caller must supply it, and False is sent as an explicit setting rather than read as "not
        ''' given". As with the older versions, the method blocks until the reply arrives and
        ''' returns it without interpreting it.
        ''' </summary>
        Public Function SetupV2917(ByVal webkey As String, ByVal regkey As String, ByVal installdate As Date, ByVal cpdbsource As String, ByVal cpdatabase As String, ByVal cpdbuser As String, ByVal cpdbpassword As String, ByVal cpstoreid As String, ByVal modretuser As String, ByVal modretpassword As String, ByVal modretwebservicekey As String, ByVal timer As Integer, ByVal fullsyntimer As Integer, ByVal ordersenabled As Boolean, ByVal cpstationid As String, ByVal cpdrawerid As String, ByVal cppayment As String, ByVal cpslsrep As String, ByVal cpcurncycod As String, ByVal cptaxcod As String, ByVal cpinvloc As String, ByVal cpprice As String, ByVal cpslsprice As String, ByVal cpplanpromo As Boolean, ByVal cpbarcodtype As String, ByVal cpimptype As String, ByVal weborderno As Boolean, ByVal webcardtype As String, ByVal webcardcpfield As String, ByVal shipenabled As Boolean, ByVal cphtmldesc As Boolean, ByVal smtphost As String, ByVal smtpport As String, ByVal smtpto As String, ByVal smtpfrom As String, ByVal smtpenable As Boolean, ByVal smtpordersuccess As Boolean, ByVal smtporderfailed As Boolean, ByVal cpmisccharge As String, ByVal invbylocenabled As Boolean, ByVal debugenabled As Boolean, ByVal autoupdate As Boolean, ByVal autoimport As Boolean, ByVal singledrawer As Boolean, ByVal itemdescfield As String, ByVal orderpayments As Boolean, ByVal catalogname As String, ByVal gfcenabled As Boolean, ByVal miscchargetax As Boolean, ByVal cpliabilitypayment As String, ByVal customselectmode As Boolean, ByVal customitemselect As String, ByVal customgriddedselect As String, ByVal cpgcpayment As String, ByVal b2benabled As Boolean, ByVal paycodenabled As Boolean, ByVal orderdat As String, ByVal cpmiscchargefee As String, ByVal loglevel As Integer, ByVal serviceenabled As Boolean, ByVal precommitenabled As Boolean, ByVal precommitsp As String, ByVal postcommitenabled As Boolean, ByVal postcommitsp As String, ByVal prc_ovrd_code As String, ByVal business_nam_enable As Boolean, ByVal noninv_enabled As Boolean, ByVal noninvqty_field As String, ByVal PriceCheck_enabled As Boolean, ByVal PriceCheckCustID As String, ByVal newItemPriority As Boolean, ByVal orderIdAsPO As Boolean, ByVal cpgiftcardcod As String, ByVal item_prof_enabled As Boolean, ByVal gc_pin_enabled As Boolean, ByVal Order_Confirm As Boolean, ByVal Call_Back As Boolean, ByVal Multi_Inv As Boolean, ByVal StateAbbrEnable As Boolean, ByVal descfield3 As String, ByVal descfield4 As String, ByVal b2bhistmonths As Integer, ByVal AltStockUnit As Boolean, ByVal AltStockLabel As String, ByVal CPCustType As String, ByVal NextCustNumEnabled As Boolean, ByVal CPItemCost As String, ByVal CPLoyaltyEnabled As Boolean, ByVal CPNewCustLoyaltyEnabled As Boolean, ByVal CPCustLoyaltyProgram As String, ByVal UIDV2Enabled As Boolean, ByVal CheckUpdateHist As Boolean, ByVal UserBeforeAfterEnabled As Boolean, ByVal LoyaltyRedeemEnabled As Boolean, ByVal cpLoyaltyPaycode As String, ByVal MultiStoreEnabled As Boolean, ByVal CustByCatEnabled As Boolean, ByVal CustCatValue As String, ByVal ImpOrdersByTime As Boolean, ByVal ImpOrdersByTimeStart As String, ByVal ImpOrdersByTimeEnd As String, ByVal NewItemCreate As Boolean, ByVal NewItemTemplate As String, ByVal SLS_REPEnabled As Boolean, ByVal CustPhoneEnable As Boolean, ByVal batch_update_size As Integer, ByVal gfc_date_filter As Date, ByVal Cust_Template_Enabled As Boolean, ByVal Cust_Template_Num As String, ByVal ProfitCenterEnabled As Boolean, ByVal rest_api As String, ByVal cust_lst_sal_dat_filter As Date, ByVal CustomItemAttrEnabled As Boolean) As String Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV2917
            ' Forwards in the same order as the SetupV296 line, with CustomItemAttrEnabled added
            ' after cust_lst_sal_dat_filter. A new trailing parameter in a later version would
            ' follow the same pattern: add it last in both the declaration and this call, so the
            ' earlier arguments keep their positions.
            Return MyBase.Channel.SetupV2917(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled, precommitenabled, precommitsp, postcommitenabled, postcommitsp, prc_ovrd_code, business_nam_enable, noninv_enabled, noninvqty_field, PriceCheck_enabled, PriceCheckCustID, newItemPriority, orderIdAsPO, cpgiftcardcod, item_prof_enabled, gc_pin_enabled, Order_Confirm, Call_Back, Multi_Inv, StateAbbrEnable, descfield3, descfield4, b2bhistmonths, AltStockUnit, AltStockLabel, CPCustType, NextCustNumEnabled, CPItemCost, CPLoyaltyEnabled, CPNewCustLoyaltyEnabled, CPCustLoyaltyProgram, UIDV2Enabled, CheckUpdateHist, UserBeforeAfterEnabled, LoyaltyRedeemEnabled, cpLoyaltyPaycode, MultiStoreEnabled, CustByCatEnabled, CustCatValue, ImpOrdersByTime, ImpOrdersByTimeStart, ImpOrdersByTimeEnd, NewItemCreate, NewItemTemplate, SLS_REPEnabled, CustPhoneEnable, batch_update_size, gfc_date_filter, Cust_Template_Enabled, Cust_Template_Num, ProfitCenterEnabled, rest_api, cust_lst_sal_dat_filter, CustomItemAttrEnabled)
        End Function
        
        ''' <summary>
        ''' Task-based counterpart of SetupV2917. The parameter list ends with
        ''' cust_lst_sal_dat_filter and then CustomItemAttrEnabled, in the same order as the
        ''' blocking form. Both forms must be kept in step whenever the SetupV2917 contract changes,
        ''' since nothing ties one declaration to the other except their matching interface members.
        ''' </summary>
        Public Function SetupV2917Async( _
                    ByVal webkey As String,  _
                    ByVal regkey As String,  _
                    ByVal installdate As Date,  _
                    ByVal cpdbsource As String,  _
                    ByVal cpdatabase As String,  _
                    ByVal cpdbuser As String,  _
                    ByVal cpdbpassword As String,  _
                    ByVal cpstoreid As String,  _
                    ByVal modretuser As String,  _
                    ByVal modretpassword As String,  _
                    ByVal modretwebservicekey As String,  _
                    ByVal timer As Integer,  _
                    ByVal fullsyntimer As Integer,  _
                    ByVal ordersenabled As Boolean,  _
                    ByVal cpstationid As String,  _
                    ByVal cpdrawerid As String,  _
                    ByVal cppayment As String,  _
                    ByVal cpslsrep As String,  _
                    ByVal cpcurncycod As String,  _
                    ByVal cptaxcod As String,  _
                    ByVal cpinvloc As String,  _
                    ByVal cpprice As String,  _
                    ByVal cpslsprice As String,  _
                    ByVal cpplanpromo As Boolean,  _
                    ByVal cpbarcodtype As String,  _
                    ByVal cpimptype As String,  _
                    ByVal weborderno As Boolean,  _
                    ByVal webcardtype As String,  _
                    ByVal webcardcpfield As String,  _
                    ByVal shipenabled As Boolean,  _
                    ByVal cphtmldesc As Boolean,  _
                    ByVal smtphost As String,  _
                    ByVal smtpport As String,  _
                    ByVal smtpto As String,  _
                    ByVal smtpfrom As String,  _
                    ByVal smtpenable As Boolean,  _
                    ByVal smtpordersuccess As Boolean,  _
                    ByVal smtporderfailed As Boolean,  _
                    ByVal cpmisccharge As String,  _
                    ByVal invbylocenabled As Boolean,  _
                    ByVal debugenabled As Boolean,  _
                    ByVal autoupdate As Boolean,  _
                    ByVal autoimport As Boolean,  _
                    ByVal singledrawer As Boolean,  _
                    ByVal itemdescfield As String,  _
                    ByVal orderpayments As Boolean,  _
                    ByVal catalogname As String,  _
                    ByVal gfcenabled As Boolean,  _
                    ByVal miscchargetax As Boolean,  _
                    ByVal cpliabilitypayment As String,  _
                    ByVal customselectmode As Boolean,  _
                    ByVal customitemselect As String,  _
                    ByVal customgriddedselect As String,  _
                    ByVal cpgcpayment As String,  _
                    ByVal b2benabled As Boolean,  _
                    ByVal paycodenabled As Boolean,  _
                    ByVal orderdat As String,  _
                    ByVal cpmiscchargefee As String,  _
                    ByVal loglevel As Integer,  _
                    ByVal serviceenabled As Boolean,  _
                    ByVal precommitenabled As Boolean,  _
                    ByVal precommitsp As String,  _
                    ByVal postcommitenabled As Boolean,  _
                    ByVal postcommitsp As String,  _
                    ByVal prc_ovrd_code As String,  _
                    ByVal business_nam_enable As Boolean,  _
                    ByVal noninv_enabled As Boolean,  _
                    ByVal noninvqty_field As String,  _
                    ByVal PriceCheck_enabled As Boolean,  _
                    ByVal PriceCheckCustID As String,  _
                    ByVal newItemPriority As Boolean,  _
                    ByVal orderIdAsPO As Boolean,  _
                    ByVal cpgiftcardcod As String,  _
                    ByVal item_prof_enabled As Boolean,  _
                    ByVal gc_pin_enabled As Boolean,  _
                    ByVal Order_Confirm As Boolean,  _
                    ByVal Call_Back As Boolean,  _
                    ByVal Multi_Inv As Boolean,  _
                    ByVal StateAbbrEnable As Boolean,  _
                    ByVal descfield3 As String,  _
                    ByVal descfield4 As String,  _
                    ByVal b2bhistmonths As Integer,  _
                    ByVal AltStockUnit As Boolean,  _
                    ByVal AltStockLabel As String,  _
                    ByVal CPCustType As String,  _
                    ByVal NextCustNumEnabled As Boolean,  _
                    ByVal CPItemCost As String,  _
                    ByVal CPLoyaltyEnabled As Boolean,  _
                    ByVal CPNewCustLoyaltyEnabled As Boolean,  _
                    ByVal CPCustLoyaltyProgram As String,  _
                    ByVal UIDV2Enabled As Boolean,  _
                    ByVal CheckUpdateHist As Boolean,  _
                    ByVal UserBeforeAfterEnabled As Boolean,  _
                    ByVal LoyaltyRedeemEnabled As Boolean,  _
                    ByVal cpLoyaltyPaycode As String,  _
                    ByVal MultiStoreEnabled As Boolean,  _
                    ByVal CustByCatEnabled As Boolean,  _
                    ByVal CustCatValue As String,  _
                    ByVal ImpOrdersByTime As Boolean,  _
                    ByVal ImpOrdersByTimeStart As String,  _
                    ByVal ImpOrdersByTimeEnd As String,  _
                    ByVal NewItemCreate As Boolean,  _
                    ByVal NewItemTemplate As String,  _
                    ByVal SLS_REPEnabled As Boolean,  _
                    ByVal CustPhoneEnable As Boolean,  _
                    ByVal batch_update_size As Integer,  _
                    ByVal gfc_date_filter As Date,  _
                    ByVal Cust_Template_Enabled As Boolean,  _
                    ByVal Cust_Template_Num As String,  _
                    ByVal ProfitCenterEnabled As Boolean,  _
                    ByVal rest_api As String,  _
                    ByVal cust_lst_sal_dat_filter As Date,  _
                    ByVal CustomItemAttrEnabled As Boolean) As System.Threading.Tasks.Task(Of String) Implements BelviLio.MRCPAPIV2.MRCPIAPIV2Soap.SetupV2917Async
            ' Hands the caller the channel's unawaited task, as the other task-based forms do.
            ' Awaiting it yields the service's reply string, or raises any communication error or
            ' SOAP fault. The forwarding list must match the blocking SetupV2917 line argument for
            ' argument, including the two trailing values that the SetupV291 operations do not
            ' have.
            Return MyBase.Channel.SetupV2917Async(webkey, regkey, installdate, cpdbsource, cpdatabase, cpdbuser, cpdbpassword, cpstoreid, modretuser, modretpassword, modretwebservicekey, timer, fullsyntimer, ordersenabled, cpstationid, cpdrawerid, cppayment, cpslsrep, cpcurncycod, cptaxcod, cpinvloc, cpprice, cpslsprice, cpplanpromo, cpbarcodtype, cpimptype, weborderno, webcardtype, webcardcpfield, shipenabled, cphtmldesc, smtphost, smtpport, smtpto, smtpfrom, smtpenable, smtpordersuccess, smtporderfailed, cpmisccharge, invbylocenabled, debugenabled, autoupdate, autoimport, singledrawer, itemdescfield, orderpayments, catalogname, gfcenabled, miscchargetax, cpliabilitypayment, customselectmode, customitemselect, customgriddedselect, cpgcpayment, b2benabled, paycodenabled, orderdat, cpmiscchargefee, loglevel, serviceenabled, precommitenabled, precommitsp, postcommitenabled, postcommitsp, prc_ovrd_code, business_nam_enable, noninv_enabled, noninvqty_field, PriceCheck_enabled, PriceCheckCustID, newItemPriority, orderIdAsPO, cpgiftcardcod, item_prof_enabled, gc_pin_enabled, Order_Confirm, Call_Back, Multi_Inv, StateAbbrEnable, descfield3, descfield4, b2bhistmonths, AltStockUnit, AltStockLabel, CPCustType, NextCustNumEnabled, CPItemCost, CPLoyaltyEnabled, CPNewCustLoyaltyEnabled, CPCustLoyaltyProgram, UIDV2Enabled, CheckUpdateHist, UserBeforeAfterEnabled, LoyaltyRedeemEnabled, cpLoyaltyPaycode, MultiStoreEnabled, CustByCatEnabled, CustCatValue, ImpOrdersByTime, ImpOrdersByTimeStart, ImpOrdersByTimeEnd, NewItemCreate, NewItemTemplate, SLS_REPEnabled, CustPhoneEnable, batch_update_size, gfc_date_filter, Cust_Template_Enabled, Cust_Template_Num, ProfitCenterEnabled, rest_api, cust_lst_sal_dat_filter, CustomItemAttrEnabled)
        End Function
    End Class
End Namespace
