/*
 * Declares one part of a SOAP client: backing handler fields and hand-written add/remove accessors
 * for a set of completion events, plus the UpdateBanking operation in a blocking form and a
 * background form. The blocking form sends five values through Invoke and returns nothing, so a
 * failure reaches the caller only as an exception. The background form creates a shared callback
 * the first time it runs and starts InvokeAsync. When the call finishes,
 * OnUpdateBankingOperationCompleted raises UpdateBankingCompleted through the private field that
 * the accessors maintain. The handler fields and the lazily created callback are the only state,
 * and both live for the lifetime of the client instance.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Backing store for the UpdateBankingCompleted event further down. It holds the combined
        /// handler list and is null while nothing is attached. OnUpdateBankingOperationCompleted
        /// reads it directly to decide whether to raise anything.
        /// </summary>
        private UpdateBankingCompletedEventHandler UpdateBankingCompletedEvent;
        
        /// <summary>
        /// Each handler field from here on backs the public event of the same name further down.
        /// Only that event's add and remove accessors change it, and it starts as null.
        /// </summary>
        private BankingListCompletedEventHandler BankingListCompletedEvent;
        
        /// <summary>
        /// Stays null until a handler is added through LastBankingForSiteCompleted, and returns to
        /// null when the last handler is removed.
        /// </summary>
        private LastBankingForSiteCompletedEventHandler LastBankingForSiteCompletedEvent;
        
        private BankingCashDetailListCompletedEventHandler BankingCashDetailListCompletedEvent;
        
        private BankingChequeDetailListCompletedEventHandler BankingChequeDetailListCompletedEvent;
        
        private BankingDepositsListCompletedEventHandler BankingDepositsListCompletedEvent;
        
        private StockAvailabilityOptionsListCompletedEventHandler StockAvailabilityOptionsListCompletedEvent;
        
        private Cv2AvsCheckResultTypeListCompletedEventHandler Cv2AvsCheckResultTypeListCompletedEvent;
        
        private SalesOrderStatusSelectCompletedEventHandler SalesOrderStatusSelectCompletedEvent;
        
        private ListDealerUserNameExistsCompletedEventHandler ListDealerUserNameExistsCompletedEvent;
        
        private DealerListCompletedEventHandler DealerListCompletedEvent;
        
        private DealerSupplierInfoCompletedEventHandler DealerSupplierInfoCompletedEvent;
        
        private DealerInfoCompletedEventHandler DealerInfoCompletedEvent;
        
        private InsuranceStatusListCompletedEventHandler InsuranceStatusListCompletedEvent;
        
        /// <summary>
        /// Changed only by the CurrencyDenominationListCompleted accessors, like the other fields
        /// in this list.
        /// </summary>
        private CurrencyDenominationListCompletedEventHandler CurrencyDenominationListCompletedEvent;
        
        private DiscrepancyResolveTypeListCompletedEventHandler DiscrepancyResolveTypeListCompletedEvent;
        
        private DiscrepancyTypeListCompletedEventHandler DiscrepancyTypeListCompletedEvent;
        
        private DiscrepancySourceListCompletedEventHandler DiscrepancySourceListCompletedEvent;
        
        private TrackableFormatTypeListCompletedEventHandler TrackableFormatTypeListCompletedEvent;
        
        private CustomerAccountDetailsCompletedEventHandler CustomerAccountDetailsCompletedEvent;
        
        private UpdateCustomerLastAccountStatmentDetailsCompletedEventHandler UpdateCustomerLastAccountStatmentDetailsCompletedEvent;
        
        private CustomerNameAndPostCodeValidateCompletedEventHandler CustomerNameAndPostCodeValidateCompletedEvent;
        
        private ApplicationMenuListCompletedEventHandler ApplicationMenuListCompletedEvent;
        
        private OverReceivePolicyListCompletedEventHandler OverReceivePolicyListCompletedEvent;
        
        private PasswordPolicyListCompletedEventHandler PasswordPolicyListCompletedEvent;
        
        private LicensingModelListCompletedEventHandler LicensingModelListCompletedEvent;
        
        /// <summary>
        /// This is the last handler field. The callback field that follows belongs to the
        /// UpdateBanking operation alone.
        /// </summary>
        private AgeGroupListCompletedEventHandler AgeGroupListCompletedEvent;
        
        /// <summary>
        /// Created by the first UpdateBankingAsync call and reused by every later one on this
        /// instance. A client that only uses the blocking UpdateBanking leaves it null.
        /// </summary>
        private System.Threading.SendOrPostCallback UpdateBankingOperationCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateBanking", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void UpdateBanking(System.Data.DataSet dsCurrency, System.Data.DataSet dsShiftCheque, decimal BankCash, int SiteID, string strDealerCode) {
            // The values go into the wrapped request in array order, so this array must follow the
            // signature. Swapping two parameters of the same type, such as the two DataSets, would
            // still compile but would send each value to the wrong element. The result array is
            // ignored because the operation returns nothing. A SOAP fault or transport failure
            // surfaces as an exception thrown from Invoke.
            this.Invoke("UpdateBanking", new object[] {
                        dsCurrency,
                        dsShiftCheque,
                        BankCash,
                        SiteID,
                        strDealerCode});
        }
        
        /// <remarks/>
        public void UpdateBankingAsync(System.Data.DataSet dsCurrency, System.Data.DataSet dsShiftCheque, decimal BankCash, int SiteID, string strDealerCode) {
            // Forwards with a null user state. Handlers therefore cannot use UserState to tell
            // overlapping calls apart, and the call cannot be singled out for CancelAsync.
            this.UpdateBankingAsync(dsCurrency, dsShiftCheque, BankCash, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void UpdateBankingAsync(System.Data.DataSet dsCurrency, System.Data.DataSet dsShiftCheque, decimal BankCash, int SiteID, string strDealerCode, object userState) {
            // Lazy creation means the delegate is allocated once. Every background call on this
            // instance then shares the same completion method.
            if ((this.UpdateBankingOperationCompleted == null)) {
                this.UpdateBankingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateBankingOperationCompleted);
            }
            // InvokeAsync returns at once. The outcome comes back later through the callback,
            // which is posted to the synchronization context that was current when this call was
            // made. The argument order must match the blocking UpdateBanking.
            this.InvokeAsync("UpdateBanking", new object[] {
                        dsCurrency,
                        dsShiftCheque,
                        BankCash,
                        SiteID,
                        strDealerCode}, this.UpdateBankingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each background call, whether it succeeded, failed or was cancelled.
        /// </summary>
        private void OnUpdateBankingOperationCompleted(object arg) {
            // With no handler attached, the outcome of the call is dropped, including any error.
            // Attach a handler before calling UpdateBankingAsync.
            if ((this.UpdateBankingCompletedEvent != null)) {
                // The cast is made without a check. This relies on the protocol always completing
                // with InvokeCompletedEventArgs. Any other type would throw inside the posted
                // callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Uses the plain AsyncCompletedEventArgs rather than a typed result class because
                // the operation returns nothing, so invokeArgs.Results is not passed on. Error,
                // Cancelled and UserState are copied unchanged. Handlers must check Error
                // themselves, because a failed background call is not thrown.
                this.UpdateBankingCompletedEvent(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// With explicit accessors, the backing store is the named private field above, which the
        /// completion method reads and invokes directly.
        /// </summary>
        public event UpdateBankingCompletedEventHandler UpdateBankingCompleted {
            add {
                // Delegate.Combine returns a new delegate and replaces the field, leaving any
                // earlier list unchanged. Combining into a null field yields just value. Adding
                // the same handler twice makes it run twice on each completion.
                this.UpdateBankingCompletedEvent = ((UpdateBankingCompletedEventHandler)(System.Delegate.Combine(this.UpdateBankingCompletedEvent, value)));
            }
            remove {
                // Delegate.Remove takes out the last occurrence of the handler. Removing one that
                // was never added leaves the field unchanged. Removing the only handler sets the
                // field back to null, which stops the event from being raised.
                this.UpdateBankingCompletedEvent = ((UpdateBankingCompletedEventHandler)(System.Delegate.Remove(this.UpdateBankingCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Follows the same Combine/Remove pattern as UpdateBankingCompleted, over its own field.
        /// </summary>
        public event BankingListCompletedEventHandler BankingListCompleted {
            add {
                // If value is null, Combine returns the current field unchanged, so adding null
                // has no effect.
                this.BankingListCompletedEvent = ((BankingListCompletedEventHandler)(System.Delegate.Combine(this.BankingListCompletedEvent, value)));
            }
            remove {
                // Removing the final handler returns this field to null.
                this.BankingListCompletedEvent = ((BankingListCompletedEventHandler)(System.Delegate.Remove(this.BankingListCompletedEvent, value)));
            }
        }
        
        public event LastBankingForSiteCompletedEventHandler LastBankingForSiteCompleted {
            add {
                // The cast is needed because Combine returns the base Delegate type. Both operands
                // are the same handler type, so the cast cannot fail here.
                this.LastBankingForSiteCompletedEvent = ((LastBankingForSiteCompletedEventHandler)(System.Delegate.Combine(this.LastBankingForSiteCompletedEvent, value)));
            }
            remove {
                // Remove also returns the base Delegate type and is cast back the same way.
                this.LastBankingForSiteCompletedEvent = ((LastBankingForSiteCompletedEventHandler)(System.Delegate.Remove(this.LastBankingForSiteCompletedEvent, value)));
            }
        }
        
        public event BankingCashDetailListCompletedEventHandler BankingCashDetailListCompleted {
            add {
                this.BankingCashDetailListCompletedEvent = ((BankingCashDetailListCompletedEventHandler)(System.Delegate.Combine(this.BankingCashDetailListCompletedEvent, value)));
            }
            remove {
                this.BankingCashDetailListCompletedEvent = ((BankingCashDetailListCompletedEventHandler)(System.Delegate.Remove(this.BankingCashDetailListCompletedEvent, value)));
            }
        }
        
        public event BankingChequeDetailListCompletedEventHandler BankingChequeDetailListCompleted {
            add {
                this.BankingChequeDetailListCompletedEvent = ((BankingChequeDetailListCompletedEventHandler)(System.Delegate.Combine(this.BankingChequeDetailListCompletedEvent, value)));
            }
            remove {
                this.BankingChequeDetailListCompletedEvent = ((BankingChequeDetailListCompletedEventHandler)(System.Delegate.Remove(this.BankingChequeDetailListCompletedEvent, value)));
            }
        }
        
        public event BankingDepositsListCompletedEventHandler BankingDepositsListCompleted {
            add {
                this.BankingDepositsListCompletedEvent = ((BankingDepositsListCompletedEventHandler)(System.Delegate.Combine(this.BankingDepositsListCompletedEvent, value)));
            }
            remove {
                this.BankingDepositsListCompletedEvent = ((BankingDepositsListCompletedEventHandler)(System.Delegate.Remove(this.BankingDepositsListCompletedEvent, value)));
            }
        }
        
        public event StockAvailabilityOptionsListCompletedEventHandler StockAvailabilityOptionsListCompleted {
            add {
                this.StockAvailabilityOptionsListCompletedEvent = ((StockAvailabilityOptionsListCompletedEventHandler)(System.Delegate.Combine(this.StockAvailabilityOptionsListCompletedEvent, value)));
            }
            remove {
                this.StockAvailabilityOptionsListCompletedEvent = ((StockAvailabilityOptionsListCompletedEventHandler)(System.Delegate.Remove(this.StockAvailabilityOptionsListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The add and remove for Cv2AvsCheckResultTypeListCompleted touch only their own field.
        /// Attaching a handler does not start a request.
        /// </summary>
        public event Cv2AvsCheckResultTypeListCompletedEventHandler Cv2AvsCheckResultTypeListCompleted {
            add {
                this.Cv2AvsCheckResultTypeListCompletedEvent = ((Cv2AvsCheckResultTypeListCompletedEventHandler)(System.Delegate.Combine(this.Cv2AvsCheckResultTypeListCompletedEvent, value)));
            }
            remove {
                this.Cv2AvsCheckResultTypeListCompletedEvent = ((Cv2AvsCheckResultTypeListCompletedEventHandler)(System.Delegate.Remove(this.Cv2AvsCheckResultTypeListCompletedEvent, value)));
            }
        }
        
        public event SalesOrderStatusSelectCompletedEventHandler SalesOrderStatusSelectCompleted {
            add {
                this.SalesOrderStatusSelectCompletedEvent = ((SalesOrderStatusSelectCompletedEventHandler)(System.Delegate.Combine(this.SalesOrderStatusSelectCompletedEvent, value)));
            }
            remove {
                this.SalesOrderStatusSelectCompletedEvent = ((SalesOrderStatusSelectCompletedEventHandler)(System.Delegate.Remove(this.SalesOrderStatusSelectCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Removing a handler from ListDealerUserNameExistsCompleted leaves the handlers of every
        /// other event untouched, because each event owns a separate field.
        /// </summary>
        public event ListDealerUserNameExistsCompletedEventHandler ListDealerUserNameExistsCompleted {
            add {
                this.ListDealerUserNameExistsCompletedEvent = ((ListDealerUserNameExistsCompletedEventHandler)(System.Delegate.Combine(this.ListDealerUserNameExistsCompletedEvent, value)));
            }
            remove {
                this.ListDealerUserNameExistsCompletedEvent = ((ListDealerUserNameExistsCompletedEventHandler)(System.Delegate.Remove(this.ListDealerUserNameExistsCompletedEvent, value)));
            }
        }
        
        public event DealerListCompletedEventHandler DealerListCompleted {
            add {
                this.DealerListCompletedEvent = ((DealerListCompletedEventHandler)(System.Delegate.Combine(this.DealerListCompletedEvent, value)));
            }
            remove {
                this.DealerListCompletedEvent = ((DealerListCompletedEventHandler)(System.Delegate.Remove(this.DealerListCompletedEvent, value)));
            }
        }
        
        public event DealerSupplierInfoCompletedEventHandler DealerSupplierInfoCompleted {
            add {
                this.DealerSupplierInfoCompletedEvent = ((DealerSupplierInfoCompletedEventHandler)(System.Delegate.Combine(this.DealerSupplierInfoCompletedEvent, value)));
            }
            remove {
                this.DealerSupplierInfoCompletedEvent = ((DealerSupplierInfoCompletedEventHandler)(System.Delegate.Remove(this.DealerSupplierInfoCompletedEvent, value)));
            }
        }
        
        public event DealerInfoCompletedEventHandler DealerInfoCompleted {
            add {
                this.DealerInfoCompletedEvent = ((DealerInfoCompletedEventHandler)(System.Delegate.Combine(this.DealerInfoCompletedEvent, value)));
            }
            remove {
                this.DealerInfoCompletedEvent = ((DealerInfoCompletedEventHandler)(System.Delegate.Remove(this.DealerInfoCompletedEvent, value)));
            }
        }
        
        public event InsuranceStatusListCompletedEventHandler InsuranceStatusListCompleted {
            add {
                this.InsuranceStatusListCompletedEvent = ((InsuranceStatusListCompletedEventHandler)(System.Delegate.Combine(this.InsuranceStatusListCompletedEvent, value)));
            }
            remove {
                this.InsuranceStatusListCompletedEvent = ((InsuranceStatusListCompletedEventHandler)(System.Delegate.Remove(this.InsuranceStatusListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Same accessor pattern over CurrencyDenominationListCompletedEvent. The delegate type on
        /// both sides of the cast must match the field's type.
        /// </summary>
        public event CurrencyDenominationListCompletedEventHandler CurrencyDenominationListCompleted {
            add {
                this.CurrencyDenominationListCompletedEvent = ((CurrencyDenominationListCompletedEventHandler)(System.Delegate.Combine(this.CurrencyDenominationListCompletedEvent, value)));
            }
            remove {
                this.CurrencyDenominationListCompletedEvent = ((CurrencyDenominationListCompletedEventHandler)(System.Delegate.Remove(this.CurrencyDenominationListCompletedEvent, value)));
            }
        }
        
        public event DiscrepancyResolveTypeListCompletedEventHandler DiscrepancyResolveTypeListCompleted {
            add {
                this.DiscrepancyResolveTypeListCompletedEvent = ((DiscrepancyResolveTypeListCompletedEventHandler)(System.Delegate.Combine(this.DiscrepancyResolveTypeListCompletedEvent, value)));
            }
            remove {
                this.DiscrepancyResolveTypeListCompletedEvent = ((DiscrepancyResolveTypeListCompletedEventHandler)(System.Delegate.Remove(this.DiscrepancyResolveTypeListCompletedEvent, value)));
            }
        }
        
        public event DiscrepancyTypeListCompletedEventHandler DiscrepancyTypeListCompleted {
            add {
                this.DiscrepancyTypeListCompletedEvent = ((DiscrepancyTypeListCompletedEventHandler)(System.Delegate.Combine(this.DiscrepancyTypeListCompletedEvent, value)));
            }
            remove {
                this.DiscrepancyTypeListCompletedEvent = ((DiscrepancyTypeListCompletedEventHandler)(System.Delegate.Remove(this.DiscrepancyTypeListCompletedEvent, value)));
            }
        }
        
        public event DiscrepancySourceListCompletedEventHandler DiscrepancySourceListCompleted {
            add {
                this.DiscrepancySourceListCompletedEvent = ((DiscrepancySourceListCompletedEventHandler)(System.Delegate.Combine(this.DiscrepancySourceListCompletedEvent, value)));
            }
            remove {
                this.DiscrepancySourceListCompletedEvent = ((DiscrepancySourceListCompletedEventHandler)(System.Delegate.Remove(this.DiscrepancySourceListCompletedEvent, value)));
            }
        }
        
        public event TrackableFormatTypeListCompletedEventHandler TrackableFormatTypeListCompleted {
            add {
                this.TrackableFormatTypeListCompletedEvent = ((TrackableFormatTypeListCompletedEventHandler)(System.Delegate.Combine(this.TrackableFormatTypeListCompletedEvent, value)));
            }
            remove {
                this.TrackableFormatTypeListCompletedEvent = ((TrackableFormatTypeListCompletedEventHandler)(System.Delegate.Remove(this.TrackableFormatTypeListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Each subscriber added here is kept in CustomerAccountDetailsCompletedEvent until it is
        /// removed again. The event holds a reference to the handler's target for the lifetime of
        /// the client.
        /// </summary>
        public event CustomerAccountDetailsCompletedEventHandler CustomerAccountDetailsCompleted {
            add {
                this.CustomerAccountDetailsCompletedEvent = ((CustomerAccountDetailsCompletedEventHandler)(System.Delegate.Combine(this.CustomerAccountDetailsCompletedEvent, value)));
            }
            remove {
                this.CustomerAccountDetailsCompletedEvent = ((CustomerAccountDetailsCompletedEventHandler)(System.Delegate.Remove(this.CustomerAccountDetailsCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The event name keeps the spelling of its handler type and field. A rename has to change
        /// all three together, or the cast and field names no longer line up.
        /// </summary>
        public event UpdateCustomerLastAccountStatmentDetailsCompletedEventHandler UpdateCustomerLastAccountStatmentDetailsCompleted {
            add {
                this.UpdateCustomerLastAccountStatmentDetailsCompletedEvent = ((UpdateCustomerLastAccountStatmentDetailsCompletedEventHandler)(System.Delegate.Combine(this.UpdateCustomerLastAccountStatmentDetailsCompletedEvent, value)));
            }
            remove {
                this.UpdateCustomerLastAccountStatmentDetailsCompletedEvent = ((UpdateCustomerLastAccountStatmentDetailsCompletedEventHandler)(System.Delegate.Remove(this.UpdateCustomerLastAccountStatmentDetailsCompletedEvent, value)));
            }
        }
        
        public event CustomerNameAndPostCodeValidateCompletedEventHandler CustomerNameAndPostCodeValidateCompleted {
            add {
                this.CustomerNameAndPostCodeValidateCompletedEvent = ((CustomerNameAndPostCodeValidateCompletedEventHandler)(System.Delegate.Combine(this.CustomerNameAndPostCodeValidateCompletedEvent, value)));
            }
            remove {
                this.CustomerNameAndPostCodeValidateCompletedEvent = ((CustomerNameAndPostCodeValidateCompletedEventHandler)(System.Delegate.Remove(this.CustomerNameAndPostCodeValidateCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Follows the same Combine/Remove pattern as the other accessors, over
        /// ApplicationMenuListCompletedEvent.
        /// </summary>
        public event ApplicationMenuListCompletedEventHandler ApplicationMenuListCompleted {
            add {
                this.ApplicationMenuListCompletedEvent = ((ApplicationMenuListCompletedEventHandler)(System.Delegate.Combine(this.ApplicationMenuListCompletedEvent, value)));
            }
            remove {
                this.ApplicationMenuListCompletedEvent = ((ApplicationMenuListCompletedEventHandler)(System.Delegate.Remove(this.ApplicationMenuListCompletedEvent, value)));
            }
        }
        
        public event OverReceivePolicyListCompletedEventHandler OverReceivePolicyListCompleted {
            add {
                this.OverReceivePolicyListCompletedEvent = ((OverReceivePolicyListCompletedEventHandler)(System.Delegate.Combine(this.OverReceivePolicyListCompletedEvent, value)));
            }
            remove {
                this.OverReceivePolicyListCompletedEvent = ((OverReceivePolicyListCompletedEventHandler)(System.Delegate.Remove(this.OverReceivePolicyListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers for PasswordPolicyListCompleted run in the order they were added, because
        /// Combine appends each new one to the end of the list.
        /// </summary>
        public event PasswordPolicyListCompletedEventHandler PasswordPolicyListCompleted {
            add {
                this.PasswordPolicyListCompletedEvent = ((PasswordPolicyListCompletedEventHandler)(System.Delegate.Combine(this.PasswordPolicyListCompletedEvent, value)));
            }
            remove {
                this.PasswordPolicyListCompletedEvent = ((PasswordPolicyListCompletedEventHandler)(System.Delegate.Remove(this.PasswordPolicyListCompletedEvent, value)));
            }
        }
        
        public event LicensingModelListCompletedEventHandler LicensingModelListCompleted {
            add {
                this.LicensingModelListCompletedEvent = ((LicensingModelListCompletedEventHandler)(System.Delegate.Combine(this.LicensingModelListCompletedEvent, value)));
            }
            remove {
                this.LicensingModelListCompletedEvent = ((LicensingModelListCompletedEventHandler)(System.Delegate.Remove(this.LicensingModelListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The last accessor pair. As with the others, it only stores handlers in
        /// AgeGroupListCompletedEvent and does not start any call.
        /// </summary>
        public event AgeGroupListCompletedEventHandler AgeGroupListCompleted {
            add {
                this.AgeGroupListCompletedEvent = ((AgeGroupListCompletedEventHandler)(System.Delegate.Combine(this.AgeGroupListCompletedEvent, value)));
            }
            remove {
                // Remove works the same way as in every other accessor. The field becomes null
                // once the last AgeGroupListCompleted handler is gone.
                this.AgeGroupListCompletedEvent = ((AgeGroupListCompletedEventHandler)(System.Delegate.Remove(this.AgeGroupListCompletedEvent, value)));
            }
        }
    }
}
