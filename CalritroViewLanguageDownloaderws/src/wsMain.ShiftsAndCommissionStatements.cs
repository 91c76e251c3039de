namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
/// <summary>
/// Completion callback for the asynchronous ShiftEndSelect call, run through the SendOrPostCallback
/// that InvokeAsync was given. If no handler is attached to ShiftEndSelectCompleted when the call
/// finishes, the result, any error and the cancel flag are all dropped and nothing reports them.
/// </summary>
private void OnShiftEndSelectOperationCompleted(object arg) {
            if ((this.ShiftEndSelectCompleted != null)) {
// The framework hands this callback an InvokeCompletedEventArgs for calls started through
// InvokeAsync, so the cast holds. Its Results is the same object array that a synchronous Invoke
// would have returned.
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
// Error, Cancelled and UserState pass through unchanged. A handler must check Error and Cancelled
// before it reads the result from the typed args.
this.ShiftEndSelectCompleted(this, new ShiftEndSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Only this operation, of those in this file, sends the cCalritroAuthenticationValue member as a
/// SOAP header. If that member is null when the call is made, no header is sent.
/// </summary>
[System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftEndSelect_Au", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ShiftEndSelect_Au(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
// Invoke finds this method's SOAP attributes by the name given here, so the string must stay equal
// to the C# method name. The array must list the arguments in parameter order, because each one is
// serialized as a child element named after its parameter inside the wrapped request element. A
// SOAP fault from the server is thrown as an exception from this call.
object[] results = this.Invoke("ShiftEndSelect_Au", new object[] {
ShiftID,
SiteID,
WorkstationID,
strDealerCode});
// Element 0 holds the deserialized return value. If the response carries a return value of another
// type, the cast throws InvalidCastException here.
return ((System.Data.DataSet)(results[0]));
    }

/// <summary>
/// Forwards to the overload below with a null userState, so the completion handler gets no caller
/// value to tell this call apart from others running at the same time.
/// </summary>
public void ShiftEndSelect_AuAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
this.ShiftEndSelect_AuAsync(ShiftID, SiteID, WorkstationID, strDealerCode, null);
    }

/// <summary>
/// Starts the request and returns at once. The outcome arrives later through
/// OnShiftEndSelect_AuOperationCompleted and then the ShiftEndSelect_AuCompleted event. A distinct
/// non-null userState lets the handler match concurrent calls, and it is the value CancelAsync
/// takes to identify a call.
/// </summary>
public void ShiftEndSelect_AuAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode, object userState) {
// The callback delegate is built on the first asynchronous call and kept in the field, so later
// calls reuse the same instance.
if ((this.ShiftEndSelect_AuOperationCompleted == null)) {
this.ShiftEndSelect_AuOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftEndSelect_AuOperationCompleted);
}
// The method name and argument order follow the same rule as the synchronous Invoke above. The
// cached callback is what routes the completion back to this operation's own handler.
this.InvokeAsync("ShiftEndSelect_Au", new object[] {
ShiftID,
SiteID,
WorkstationID,
strDealerCode}, this.ShiftEndSelect_AuOperationCompleted, userState);
    }
/// <summary>
/// Raises ShiftEndSelect_AuCompleted when the request finishes. The results, error, cancel state
/// and userState are wrapped in this operation's own args type. If there is no subscriber, nothing
/// happens.
/// </summary>
private void OnShiftEndSelect_AuOperationCompleted(object arg) {
            if ((this.ShiftEndSelect_AuCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftEndSelect_AuCompleted(this, new ShiftEndSelect_AuCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// ShiftLastSelect takes the same four arguments as ShiftEndSelect_Au, but it has no SoapHeader
/// attribute, so the cCalritroAuthenticationValue member is not sent with it. The first attribute
/// argument is sent as the SOAPAction header and must match what the service expects for this
/// operation.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftLastSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ShiftLastSelect(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
// The element names on the wire come from the parameter names ShiftID, SiteID, WorkstationID and
// strDealerCode. Renaming a parameter therefore changes the request the server receives, even
// though no caller would notice at compile time.
object[] results = this.Invoke("ShiftLastSelect", new object[] {
ShiftID,
SiteID,
WorkstationID,
strDealerCode});
// The DataSet is the first and only element of results. A return value of any other type makes
// this cast throw InvalidCastException.
return ((System.Data.DataSet)(results[0]));
    }

/// <summary>
/// Sends a null userState, so concurrent ShiftLastSelect calls started through this overload reach
/// the handler with nothing to tell them apart.
/// </summary>
public void ShiftLastSelectAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
this.ShiftLastSelectAsync(ShiftID, SiteID, WorkstationID, strDealerCode, null);
    }

/// <summary>
/// The outcome arrives through ShiftLastSelectCompleted, with userState echoed back unchanged in
/// its args.
/// </summary>
public void ShiftLastSelectAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode, object userState) {
// The callback is created only once per proxy instance and then reused by every later
// ShiftLastSelectAsync call.
if ((this.ShiftLastSelectOperationCompleted == null)) {
this.ShiftLastSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftLastSelectOperationCompleted);
}
this.InvokeAsync("ShiftLastSelect", new object[] {
ShiftID,
SiteID,
WorkstationID,
strDealerCode}, this.ShiftLastSelectOperationCompleted, userState);
    }
/// <summary>
/// If ShiftLastSelectCompleted has no handler, an error from the call is lost, because nothing else
/// here inspects invokeArgs.Error.
/// </summary>
private void OnShiftLastSelectOperationCompleted(object arg) {
            if ((this.ShiftLastSelectCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftLastSelectCompleted(this, new ShiftLastSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Returns a single int rather than a DataSet. bNotClosed is an extra flag that sits between
/// WorkstationID and strDealerCode, and its slot in both argument arrays below must match that
/// parameter order.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftLastestIDSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public int ShiftLastestIDSelect(int ShiftID, int SiteID, int WorkstationID, bool bNotClosed, string strDealerCode) {
// Five arguments are sent. If bNotClosed is moved in the parameter list, this array must move with
// it, or the server receives values under the wrong element names.
object[] results = this.Invoke("ShiftLastestIDSelect", new object[] {
ShiftID,
SiteID,
WorkstationID,
bNotClosed,
strDealerCode});
// The boxed return value must be exactly an int, because unboxing any other type throws
// InvalidCastException. There is no fallback value.
return ((int)(results[0]));
    }

public void ShiftLastestIDSelectAsync(int ShiftID, int SiteID, int WorkstationID, bool bNotClosed, string strDealerCode) {
this.ShiftLastestIDSelectAsync(ShiftID, SiteID, WorkstationID, bNotClosed, strDealerCode, null);
    }

/// <summary>
/// bNotClosed must take the same slot here as in the synchronous call, so that both paths send
/// identical requests.
/// </summary>
public void ShiftLastestIDSelectAsync(int ShiftID, int SiteID, int WorkstationID, bool bNotClosed, string strDealerCode, object userState) {
if ((this.ShiftLastestIDSelectOperationCompleted == null)) {
this.ShiftLastestIDSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftLastestIDSelectOperationCompleted);
}
// The Async overload sends the same five values in the same order as the synchronous call. Only
// the callback and userState are added.
this.InvokeAsync("ShiftLastestIDSelect", new object[] {
ShiftID,
SiteID,
WorkstationID,
bNotClosed,
strDealerCode}, this.ShiftLastestIDSelectOperationCompleted, userState);
    }
/// <summary>
/// Results is passed whole to ShiftLastestIDSelectCompletedEventArgs, and the int return value is
/// its first element, as in the synchronous call.
/// </summary>
private void OnShiftLastestIDSelectOperationCompleted(object arg) {
            if ((this.ShiftLastestIDSelectCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftLastestIDSelectCompleted(this, new ShiftLastestIDSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Sends the caller's DataSet of changes together with the dealer code, and returns the DataSet
/// carried in the response. That return value is built by deserializing the response, so it is a
/// different instance from dsChanges. A caller that wants the server's version of the data must use
/// or merge the returned DataSet.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftOpenUpdate", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ShiftOpenUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
// dsChanges is serialized during this call, so changes made to it after the method returns do not
// affect this request.
object[] results = this.Invoke("ShiftOpenUpdate", new object[] {
dsChanges,
strDealerCode});
// If the response's return value deserializes to something other than a DataSet, this cast throws.
// The caller's dsChanges is left as it was.
return ((System.Data.DataSet)(results[0]));
    }

public void ShiftOpenUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
this.ShiftOpenUpdateAsync(dsChanges, strDealerCode, null);
    }

/// <summary>
/// A save started here is confirmed only when ShiftOpenUpdateCompleted fires without an error.
/// Until then, the caller has no sign that the changes reached the server.
/// </summary>
public void ShiftOpenUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
if ((this.ShiftOpenUpdateOperationCompleted == null)) {
this.ShiftOpenUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftOpenUpdateOperationCompleted);
}
this.InvokeAsync("ShiftOpenUpdate", new object[] {
dsChanges,
strDealerCode}, this.ShiftOpenUpdateOperationCompleted, userState);
    }
/// <summary>
/// The error from a failed save is delivered only to ShiftOpenUpdateCompleted subscribers. If there
/// are none, the failure goes unreported.
/// </summary>
private void OnShiftOpenUpdateOperationCompleted(object arg) {
            if ((this.ShiftOpenUpdateCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftOpenUpdateCompleted(this, new ShiftOpenUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// ShiftEndUpdate has the same shape as ShiftOpenUpdate, a DataSet of changes plus the dealer code,
/// but it is bound to its own SOAPAction. Copying one method to make the other means changing both
/// the attribute and the name string passed to Invoke.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftEndUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ShiftEndUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
// The name passed to Invoke selects which attribute set and SOAPAction are used, so it must stay
// ShiftEndUpdate to match this method.
object[] results = this.Invoke("ShiftEndUpdate", new object[] {
dsChanges,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void ShiftEndUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
this.ShiftEndUpdateAsync(dsChanges, strDealerCode, null);
    }

/// <summary>
/// Completion goes through OnShiftEndUpdateOperationCompleted to ShiftEndUpdateCompleted. The
/// returned DataSet is available there only when Error is null.
/// </summary>
public void ShiftEndUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
if ((this.ShiftEndUpdateOperationCompleted == null)) {
this.ShiftEndUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftEndUpdateOperationCompleted);
}
this.InvokeAsync("ShiftEndUpdate", new object[] {
dsChanges,
strDealerCode}, this.ShiftEndUpdateOperationCompleted, userState);
    }
/// <summary>
/// Wraps the raw completion in ShiftEndUpdateCompletedEventArgs. The handler receives this proxy as
/// sender.
/// </summary>
private void OnShiftEndUpdateOperationCompleted(object arg) {
            if ((this.ShiftEndUpdateCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftEndUpdateCompleted(this, new ShiftEndUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Both dates are always sent, even when blFilterByDate is false, because DateTime is a value type
/// and the serializer cannot leave it out. Callers that do not filter by date must still pass some
/// value. Eight arguments go into the request, in the order of this parameter list.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftReportSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ShiftReportSelect(System.DateTime dtFromDate, System.DateTime dtToDate, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blFilterByDate, string strDealerCode) {
// Keep this array in step with the parameter list. The serializer maps the order dtFromDate,
// dtToDate, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, blFilterByDate,
// strDealerCode onto the wrapped element's children, and reordering only one side would send
// values under the wrong names.
object[] results = this.Invoke("ShiftReportSelect", new object[] {
dtFromDate,
dtToDate,
intRegionID,
intSiteID,
intEmployeeGroupID,
intEmployeeID,
blFilterByDate,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

/// <summary>
/// Adds a null userState and forwards all eight arguments unchanged to the overload below.
/// </summary>
public void ShiftReportSelectAsync(System.DateTime dtFromDate, System.DateTime dtToDate, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blFilterByDate, string strDealerCode) {
this.ShiftReportSelectAsync(dtFromDate, dtToDate, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, blFilterByDate, strDealerCode, null);
    }

public void ShiftReportSelectAsync(System.DateTime dtFromDate, System.DateTime dtToDate, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blFilterByDate, string strDealerCode, object userState) {
if ((this.ShiftReportSelectOperationCompleted == null)) {
this.ShiftReportSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftReportSelectOperationCompleted);
}
// Sends the same eight arguments in the same order as the synchronous call. Only the callback and
// userState differ.
this.InvokeAsync("ShiftReportSelect", new object[] {
dtFromDate,
dtToDate,
intRegionID,
intSiteID,
intEmployeeGroupID,
intEmployeeID,
blFilterByDate,
strDealerCode}, this.ShiftReportSelectOperationCompleted, userState);
    }
/// <summary>
/// Raises ShiftReportSelectCompleted with the report DataSet's results array, or with the error if
/// the call failed.
/// </summary>
private void OnShiftReportSelectOperationCompleted(object arg) {
            if ((this.ShiftReportSelectCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftReportSelectCompleted(this, new ShiftReportSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Takes only a shift ID and the dealer code. The server's DataSet comes back as element 0 of the
/// results.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftPettyCashList", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ShiftPettyCashList(int ShiftID, string strDealerCode) {
object[] results = this.Invoke("ShiftPettyCashList", new object[] {
ShiftID,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void ShiftPettyCashListAsync(int ShiftID, string strDealerCode) {
this.ShiftPettyCashListAsync(ShiftID, strDealerCode, null);
    }

public void ShiftPettyCashListAsync(int ShiftID, string strDealerCode, object userState) {
// Each *OperationCompleted field is lazily filled the same way, and ShiftPettyCashListAsync calls
// all share this one cached delegate.
if ((this.ShiftPettyCashListOperationCompleted == null)) {
this.ShiftPettyCashListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftPettyCashListOperationCompleted);
}
this.InvokeAsync("ShiftPettyCashList", new object[] {
ShiftID,
strDealerCode}, this.ShiftPettyCashListOperationCompleted, userState);
    }
/// <summary>
/// The handler is found through ShiftPettyCashListCompleted at the moment of completion, so a
/// handler attached after the call starts but before it ends still receives the result.
/// </summary>
private void OnShiftPettyCashListOperationCompleted(object arg) {
            if ((this.ShiftPettyCashListCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftPettyCashListCompleted(this, new ShiftPettyCashListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Sends a DataSet of changes and returns the server's DataSet. As with the other update calls
/// here, the return value is a new instance, not dsChanges.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftPettyCashSave", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ShiftPettyCashSave(System.Data.DataSet dsChanges, string strDealerCode) {
// Uses the same two-argument layout as ShiftOpenUpdate and ShiftEndUpdate, with dsChanges first
// and strDealerCode second.
object[] results = this.Invoke("ShiftPettyCashSave", new object[] {
dsChanges,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void ShiftPettyCashSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
this.ShiftPettyCashSaveAsync(dsChanges, strDealerCode, null);
    }

/// <summary>
/// The completion arrives on ShiftPettyCashSaveCompleted, and userState is returned unchanged so
/// the caller can tell which save finished.
/// </summary>
public void ShiftPettyCashSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
if ((this.ShiftPettyCashSaveOperationCompleted == null)) {
this.ShiftPettyCashSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftPettyCashSaveOperationCompleted);
}
this.InvokeAsync("ShiftPettyCashSave", new object[] {
dsChanges,
strDealerCode}, this.ShiftPettyCashSaveOperationCompleted, userState);
    }
/// <summary>
/// As with the other handlers, an error is visible only to ShiftPettyCashSaveCompleted subscribers.
/// </summary>
private void OnShiftPettyCashSaveOperationCompleted(object arg) {
            if ((this.ShiftPettyCashSaveCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ShiftPettyCashSaveCompleted(this, new ShiftPettyCashSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// ChannelID, NetwrkID and ConnectionTypeID are short, so callers holding int IDs need an explicit
/// cast, and only values from -32768 to 32767 fit. The parameter names become request element
/// names, so NetwrkID must stay spelt as it is. Here dealerID and EmployeeID follow strDealerCode,
/// whereas the other operations put the dealer code last.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExpectedCommissionReport", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ExpectedCommissionReport(System.DateTime FromDate, System.DateTime ToDate, short ChannelID, short NetwrkID, short ConnectionTypeID, string strDealerCode, int dealerID, int EmployeeID) {
// The array keeps strDealerCode sixth, between ConnectionTypeID and dealerID. This matches the
// parameter list, not the dealer-code-last order used by the other operations.
object[] results = this.Invoke("ExpectedCommissionReport", new object[] {
FromDate,
ToDate,
ChannelID,
NetwrkID,
ConnectionTypeID,
strDealerCode,
dealerID,
EmployeeID});
return ((System.Data.DataSet)(results[0]));
    }

/// <summary>
/// Forwards all eight arguments, including the three shorts, with a null userState.
/// </summary>
public void ExpectedCommissionReportAsync(System.DateTime FromDate, System.DateTime ToDate, short ChannelID, short NetwrkID, short ConnectionTypeID, string strDealerCode, int dealerID, int EmployeeID) {
this.ExpectedCommissionReportAsync(FromDate, ToDate, ChannelID, NetwrkID, ConnectionTypeID, strDealerCode, dealerID, EmployeeID, null);
    }

public void ExpectedCommissionReportAsync(System.DateTime FromDate, System.DateTime ToDate, short ChannelID, short NetwrkID, short ConnectionTypeID, string strDealerCode, int dealerID, int EmployeeID, object userState) {
if ((this.ExpectedCommissionReportOperationCompleted == null)) {
this.ExpectedCommissionReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExpectedCommissionReportOperationCompleted);
}
// Uses the same order as the synchronous call, with strDealerCode still in sixth place.
this.InvokeAsync("ExpectedCommissionReport", new object[] {
FromDate,
ToDate,
ChannelID,
NetwrkID,
ConnectionTypeID,
strDealerCode,
dealerID,
EmployeeID}, this.ExpectedCommissionReportOperationCompleted, userState);
    }
/// <summary>
/// Raises ExpectedCommissionReportCompleted with the report results, the error and the echoed
/// userState.
/// </summary>
private void OnExpectedCommissionReportOperationCompleted(object arg) {
            if ((this.ExpectedCommissionReportCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.ExpectedCommissionReportCompleted(this, new ExpectedCommissionReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Searches by statement reference, service-provider ID and a start and end date. Both dates are
/// always sent, because DateTime cannot be omitted by the serializer.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementSearch", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet CommissionStatementSearch(string sStatementRef, int iServiceProvider, System.DateTime dtStatementStartDate, System.DateTime dtStatementEndDate, string strDealerCode) {
// The five arguments must stay in parameter order. sStatementRef is the only reference-type filter
// here besides the dealer code.
object[] results = this.Invoke("CommissionStatementSearch", new object[] {
sStatementRef,
iServiceProvider,
dtStatementStartDate,
dtStatementEndDate,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void CommissionStatementSearchAsync(string sStatementRef, int iServiceProvider, System.DateTime dtStatementStartDate, System.DateTime dtStatementEndDate, string strDealerCode) {
this.CommissionStatementSearchAsync(sStatementRef, iServiceProvider, dtStatementStartDate, dtStatementEndDate, strDealerCode, null);
    }

/// <summary>
/// The search result is delivered through CommissionStatementSearchCompleted rather than returned.
/// </summary>
public void CommissionStatementSearchAsync(string sStatementRef, int iServiceProvider, System.DateTime dtStatementStartDate, System.DateTime dtStatementEndDate, string strDealerCode, object userState) {
if ((this.CommissionStatementSearchOperationCompleted == null)) {
this.CommissionStatementSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementSearchOperationCompleted);
}
this.InvokeAsync("CommissionStatementSearch", new object[] {
sStatementRef,
iServiceProvider,
dtStatementStartDate,
dtStatementEndDate,
strDealerCode}, this.CommissionStatementSearchOperationCompleted, userState);
    }
private void OnCommissionStatementSearchOperationCompleted(object arg) {
            if ((this.CommissionStatementSearchCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.CommissionStatementSearchCompleted(this, new CommissionStatementSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Works like CommissionStatementSearch, but takes an int RecentStatement in place of the two
/// dates. The request is otherwise built the same way.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionRecentStatementSearch", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet CommissionRecentStatementSearch(string sStatementRef, int iServiceProvider, int RecentStatement, string strDealerCode) {
// Four arguments are sent, with RecentStatement third, between iServiceProvider and strDealerCode.
object[] results = this.Invoke("CommissionRecentStatementSearch", new object[] {
sStatementRef,
iServiceProvider,
RecentStatement,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void CommissionRecentStatementSearchAsync(string sStatementRef, int iServiceProvider, int RecentStatement, string strDealerCode) {
this.CommissionRecentStatementSearchAsync(sStatementRef, iServiceProvider, RecentStatement, strDealerCode, null);
    }

/// <summary>
/// The callback is cached on first use, and completion reaches
/// CommissionRecentStatementSearchCompleted.
/// </summary>
public void CommissionRecentStatementSearchAsync(string sStatementRef, int iServiceProvider, int RecentStatement, string strDealerCode, object userState) {
if ((this.CommissionRecentStatementSearchOperationCompleted == null)) {
this.CommissionRecentStatementSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionRecentStatementSearchOperationCompleted);
}
this.InvokeAsync("CommissionRecentStatementSearch", new object[] {
sStatementRef,
iServiceProvider,
RecentStatement,
strDealerCode}, this.CommissionRecentStatementSearchOperationCompleted, userState);
    }
private void OnCommissionRecentStatementSearchOperationCompleted(object arg) {
            if ((this.CommissionRecentStatementSearchCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.CommissionRecentStatementSearchCompleted(this, new CommissionRecentStatementSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// iConnectionStatementID is the only key sent along with the dealer code. The returned DataSet is
/// element 0 of the results.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementWithNetworkList", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet CommissionStatementWithNetworkList(int iConnectionStatementID, string strDealerCode) {
object[] results = this.Invoke("CommissionStatementWithNetworkList", new object[] {
iConnectionStatementID,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void CommissionStatementWithNetworkListAsync(int iConnectionStatementID, string strDealerCode) {
this.CommissionStatementWithNetworkListAsync(iConnectionStatementID, strDealerCode, null);
    }

/// <summary>
/// Starts the list request and returns at once. The DataSet arrives through
/// CommissionStatementWithNetworkListCompleted.
/// </summary>
public void CommissionStatementWithNetworkListAsync(int iConnectionStatementID, string strDealerCode, object userState) {
if ((this.CommissionStatementWithNetworkListOperationCompleted == null)) {
this.CommissionStatementWithNetworkListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementWithNetworkListOperationCompleted);
}
this.InvokeAsync("CommissionStatementWithNetworkList", new object[] {
iConnectionStatementID,
strDealerCode}, this.CommissionStatementWithNetworkListOperationCompleted, userState);
    }
private void OnCommissionStatementWithNetworkListOperationCompleted(object arg) {
            if ((this.CommissionStatementWithNetworkListCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.CommissionStatementWithNetworkListCompleted(this, new CommissionStatementWithNetworkListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Sends a DataSet of changes and returns a newly deserialized DataSet, not dsChanges. A caller
/// must read the return value to see what the server holds after the save.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementSave", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet CommissionStatementSave(System.Data.DataSet dsChanges, string strDealerCode) {
object[] results = this.Invoke("CommissionStatementSave", new object[] {
dsChanges,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void CommissionStatementSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
this.CommissionStatementSaveAsync(dsChanges, strDealerCode, null);
    }

/// <summary>
/// A save is confirmed only when CommissionStatementSaveCompleted fires with no error.
/// </summary>
public void CommissionStatementSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
if ((this.CommissionStatementSaveOperationCompleted == null)) {
this.CommissionStatementSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementSaveOperationCompleted);
}
this.InvokeAsync("CommissionStatementSave", new object[] {
dsChanges,
strDealerCode}, this.CommissionStatementSaveOperationCompleted, userState);
    }
private void OnCommissionStatementSaveOperationCompleted(object arg) {
            if ((this.CommissionStatementSaveCompleted != null)) {
System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
this.CommissionStatementSaveCompleted(this, new CommissionStatementSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

/// <summary>
/// Takes a service-provider ID and one date, fromdate, with no end date. Its lowercase name is the
/// element name on the wire, so it must stay as written.
/// </summary>
[System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCommissionDisputeSummary", RequestNamespace=
"http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
public System.Data.DataSet ListCommissionDisputeSummary(int ServiceProviderID, System.DateTime fromdate, string strDealerCode) {
// The three arguments go in parameter order: ServiceProviderID, fromdate, strDealerCode.
object[] results = this.Invoke("ListCommissionDisputeSummary", new object[] {
ServiceProviderID,
fromdate,
strDealerCode});
return ((System.Data.DataSet)(results[0]));
    }

public void ListCommissionDisputeSummaryAsync(int ServiceProviderID, System.DateTime fromdate, string strDealerCode) {
this.ListCommissionDisputeSummaryAsync(ServiceProviderID, fromdate, strDealerCode, null);
    }

/// <summary>
/// The completion callback is created from OnListCommissionDisputeSummaryOperationCompleted on
/// first use and cached like the others. The result is delivered through that method rather than
/// returned here.
/// </summary>
public void ListCommissionDisputeSummaryAsync(int ServiceProviderID, System.DateTime fromdate, string strDealerCode, object userState) {
if ((this.ListCommissionDisputeSummaryOperationCompleted == null)) {
this.ListCommissionDisputeSummaryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCommissionDisputeSummaryOperationCompleted);
}
this.InvokeAsync("ListCommissionDisputeSummary", new object[] {
ServiceProviderID,
fromdate,
strDealerCode}, this.ListCommissionDisputeSummaryOperationCompleted, userState);
    }
    }
}
