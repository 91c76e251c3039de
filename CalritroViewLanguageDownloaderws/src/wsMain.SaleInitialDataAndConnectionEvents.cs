/*
 * Keeps, for each of twenty-five asynchronous operations on this SOAP client, a private multicast
 * delegate field and a public event whose add and remove accessors update that field. Subscribing
 * combines the new handler onto the field's invocation list, and unsubscribing takes it back off.
 * Each field therefore holds the handlers currently attached, or null when none are. Because these
 * events have explicit accessors, C# does not let them be invoked by name; inside the class the
 * field is the thing to read and invoke. The class is partial and derives from
 * SoapHttpClientProtocol, so these members become part of that same client type.
 */
using System;
using System.Web.Services.Protocols;

namespace Calritro.View.Common.ws
{
    public partial class wsMain : SoapHttpClientProtocol
    {
        /// <summary>
        /// This field and the twenty-four after it each back exactly one event below, paired by
        /// name. Each starts null, meaning no subscribers, and returns to null once every handler
        /// added through its event has been removed. Anything that invokes one must test it for
        /// null first, because an empty list is stored as null rather than as an empty delegate,
        /// and invoking null throws NullReferenceException.
        /// </summary>
        private StockReturnGRNSearchCompletedEventHandler stockReturnGRNSearchCompleted;
        private StockReturnGRNAdvancedSearchCompletedEventHandler stockReturnGRNAdvancedSearchCompleted;
        private StockReturnGRNSelectCompletedEventHandler stockReturnGRNSelectCompleted;
        private StockReturnGRNUpdateCompletedEventHandler stockReturnGRNUpdateCompleted;
        private StockReturnGRNDetailProductSearchCompletedEventHandler stockReturnGRNDetailProductSearchCompleted;
        private LoginLookupListCompletedEventHandler loginLookupListCompleted;
        private SaleInitialDataListCompletedEventHandler saleInitialDataListCompleted;
        private SaleProductDataByteListCompletedEventHandler saleProductDataByteListCompleted;
        private SaleInitialDataByteListCompletedEventHandler saleInitialDataByteListCompleted;
        private SaleOrderDataListForRetailReturnCompletedEventHandler saleOrderDataListForRetailReturnCompleted;
        private SaleOrderDataByteListCompletedEventHandler saleOrderDataByteListCompleted;
        private ConnectionComponentCommissionListCompletedEventHandler connectionComponentCommissionListCompleted;
        private ConnectionComponentCommissionListForComponentCompletedEventHandler connectionComponentCommissionListForComponentCompleted;
        private ListConnectionDetailCompletedEventHandler listConnectionDetailCompleted;
        private SaveConnectionOnlyCompletedEventHandler saveConnectionOnlyCompleted;
        private CallConnectionCommissionCalculationCompletedEventHandler callConnectionCommissionCalculationCompleted;
        private PenetrationReportCompletedEventHandler penetrationReportCompleted;
        private ConnectionProofApplicationPrintSelectCompletedEventHandler connectionProofApplicationPrintSelectCompleted;
        private ConnectionProofApplicationPrintSelectByDespatchCompletedEventHandler connectionProofApplicationPrintSelectByDespatchCompleted;
        private ConnectionPerformanceReportCompletedEventHandler connectionPerformanceReportCompleted;
        private NettConnectionReportCompletedEventHandler nettConnectionReportCompleted;
        private ConnectionAnalysisReportCompletedEventHandler connectionAnalysisReportCompleted;
        private ConnectionRenewalReportCompletedEventHandler connectionRenewalReportCompleted;
        private ConnectionListCompletedEventHandler connectionListCompleted;
        private ConnectionListForCustomerCompletedEventHandler connectionListForCustomerCompleted;

        /// <summary>
        /// Custom add and remove accessors replace the field-like event the compiler would
        /// otherwise supply. Outside callers can still only use += and -=, while the class keeps
        /// direct access to the named field.
        /// </summary>
        public event StockReturnGRNSearchCompletedEventHandler StockReturnGRNSearchCompleted
        {
            add {
                // Delegate.Combine appends value after the existing entries, so handlers run in
                // subscription order. When the field is null the result is simply value, and
                // adding null leaves the list unchanged. Duplicates are kept: adding A, then B,
                // then A again gives [A, B, A], and A runs twice per invocation.
                this.stockReturnGRNSearchCompleted = ((StockReturnGRNSearchCompletedEventHandler)(System.Delegate.Combine(this.stockReturnGRNSearchCompleted, value)));
            }
            remove {
                // Delegate.Remove takes out the last matching occurrence only. From [A, B, A],
                // removing A leaves [A, B]. Removing a handler that was never added returns the
                // list unchanged, and removing the only remaining handler yields null.
                this.stockReturnGRNSearchCompleted = ((StockReturnGRNSearchCompletedEventHandler)(System.Delegate.Remove(this.stockReturnGRNSearchCompleted, value)));
            }
        }

        public event StockReturnGRNAdvancedSearchCompletedEventHandler StockReturnGRNAdvancedSearchCompleted
        {
            add {
                // Combine is typed to return Delegate, so the result is cast back. The cast always
                // succeeds here because both operands are statically
                // StockReturnGRNAdvancedSearchCompletedEventHandler, so the combined delegate has
                // that type too.
                this.stockReturnGRNAdvancedSearchCompleted = ((StockReturnGRNAdvancedSearchCompletedEventHandler)(System.Delegate.Combine(this.stockReturnGRNAdvancedSearchCompleted, value)));
            }
            remove {
                // If value is itself a multicast delegate, Remove strips it only when its whole
                // sequence appears contiguously in the field. From [A, B, C], removing [B, C]
                // leaves [A], while removing [A, C] changes nothing.
                this.stockReturnGRNAdvancedSearchCompleted = ((StockReturnGRNAdvancedSearchCompletedEventHandler)(System.Delegate.Remove(this.stockReturnGRNAdvancedSearchCompleted, value)));
            }
        }

        public event StockReturnGRNSelectCompletedEventHandler StockReturnGRNSelectCompleted
        {
            add {
                // Delegates are immutable, so Combine builds a new list and reassigns the field
                // rather than altering the old one. A copy of the field taken earlier keeps the
                // list as it was at that moment, without handlers added later.
                this.stockReturnGRNSelectCompleted = ((StockReturnGRNSelectCompletedEventHandler)(System.Delegate.Combine(this.stockReturnGRNSelectCompleted, value)));
            }
            remove {
                // Passing null as value makes Remove return the current list unchanged, so
                // unsubscribing null is harmless here.
                this.stockReturnGRNSelectCompleted = ((StockReturnGRNSelectCompletedEventHandler)(System.Delegate.Remove(this.stockReturnGRNSelectCompleted, value)));
            }
        }

        public event StockReturnGRNUpdateCompletedEventHandler StockReturnGRNUpdateCompleted
        {
            add {
                this.stockReturnGRNUpdateCompleted = ((StockReturnGRNUpdateCompletedEventHandler)(System.Delegate.Combine(this.stockReturnGRNUpdateCompleted, value)));
            }
            remove {
                this.stockReturnGRNUpdateCompleted = ((StockReturnGRNUpdateCompletedEventHandler)(System.Delegate.Remove(this.stockReturnGRNUpdateCompleted, value)));
            }
        }

        public event StockReturnGRNDetailProductSearchCompletedEventHandler StockReturnGRNDetailProductSearchCompleted
        {
            add {
                this.stockReturnGRNDetailProductSearchCompleted = ((StockReturnGRNDetailProductSearchCompletedEventHandler)(System.Delegate.Combine(this.stockReturnGRNDetailProductSearchCompleted, value)));
            }
            remove {
                this.stockReturnGRNDetailProductSearchCompleted = ((StockReturnGRNDetailProductSearchCompletedEventHandler)(System.Delegate.Remove(this.stockReturnGRNDetailProductSearchCompleted, value)));
            }
        }

        /// <summary>
        /// The field is an instance member, so handlers attached to one wsMain object are not seen
        /// by any other wsMain object.
        /// </summary>
        public event LoginLookupListCompletedEventHandler LoginLookupListCompleted
        {
            add {
                // Each handler holds a reference to its target object. That object therefore stays
                // reachable for as long as the handler remains in this list and this client is
                // alive, until it is removed through the remove accessor.
                this.loginLookupListCompleted = ((LoginLookupListCompletedEventHandler)(System.Delegate.Combine(this.loginLookupListCompleted, value)));
            }
            remove {
                this.loginLookupListCompleted = ((LoginLookupListCompletedEventHandler)(System.Delegate.Remove(this.loginLookupListCompleted, value)));
            }
        }

        public event SaleInitialDataListCompletedEventHandler SaleInitialDataListCompleted
        {
            add {
                this.saleInitialDataListCompleted = ((SaleInitialDataListCompletedEventHandler)(System.Delegate.Combine(this.saleInitialDataListCompleted, value)));
            }
            remove {
                this.saleInitialDataListCompleted = ((SaleInitialDataListCompletedEventHandler)(System.Delegate.Remove(this.saleInitialDataListCompleted, value)));
            }
        }

        /// <summary>
        /// Removal matches by target and method. Two separately written lambdas with the same body
        /// are different methods, so a handler added as a lambda can only be removed by keeping and
        /// passing back that same delegate.
        /// </summary>
        public event SaleProductDataByteListCompletedEventHandler SaleProductDataByteListCompleted
        {
            add {
                // Adding a handler that is already present does not replace it; a second entry is
                // appended after it.
                this.saleProductDataByteListCompleted = ((SaleProductDataByteListCompletedEventHandler)(System.Delegate.Combine(this.saleProductDataByteListCompleted, value)));
            }
            remove {
                this.saleProductDataByteListCompleted = ((SaleProductDataByteListCompletedEventHandler)(System.Delegate.Remove(this.saleProductDataByteListCompleted, value)));
            }
        }

        public event SaleInitialDataByteListCompletedEventHandler SaleInitialDataByteListCompleted
        {
            add {
                this.saleInitialDataByteListCompleted = ((SaleInitialDataByteListCompletedEventHandler)(System.Delegate.Combine(this.saleInitialDataByteListCompleted, value)));
            }
            remove {
                this.saleInitialDataByteListCompleted = ((SaleInitialDataByteListCompletedEventHandler)(System.Delegate.Remove(this.saleInitialDataByteListCompleted, value)));
            }
        }

        public event SaleOrderDataListForRetailReturnCompletedEventHandler SaleOrderDataListForRetailReturnCompleted
        {
            add {
                this.saleOrderDataListForRetailReturnCompleted = ((SaleOrderDataListForRetailReturnCompletedEventHandler)(System.Delegate.Combine(this.saleOrderDataListForRetailReturnCompleted, value)));
            }
            remove {
                this.saleOrderDataListForRetailReturnCompleted = ((SaleOrderDataListForRetailReturnCompletedEventHandler)(System.Delegate.Remove(this.saleOrderDataListForRetailReturnCompleted, value)));
            }
        }

        public event SaleOrderDataByteListCompletedEventHandler SaleOrderDataByteListCompleted
        {
            add {
                this.saleOrderDataByteListCompleted = ((SaleOrderDataByteListCompletedEventHandler)(System.Delegate.Combine(this.saleOrderDataByteListCompleted, value)));
            }
            remove {
                this.saleOrderDataByteListCompleted = ((SaleOrderDataByteListCompletedEventHandler)(System.Delegate.Remove(this.saleOrderDataByteListCompleted, value)));
            }
        }

        /// <summary>
        /// A handler subscribed to one event here is not seen by any other event in this class,
        /// even a similarly named one. Each accessor reads and writes only its own field.
        /// </summary>
        public event ConnectionComponentCommissionListCompletedEventHandler ConnectionComponentCommissionListCompleted
        {
            add {
                this.connectionComponentCommissionListCompleted = ((ConnectionComponentCommissionListCompletedEventHandler)(System.Delegate.Combine(this.connectionComponentCommissionListCompleted, value)));
            }
            remove {
                this.connectionComponentCommissionListCompleted = ((ConnectionComponentCommissionListCompletedEventHandler)(System.Delegate.Remove(this.connectionComponentCommissionListCompleted, value)));
            }
        }

        public event ConnectionComponentCommissionListForComponentCompletedEventHandler ConnectionComponentCommissionListForComponentCompleted
        {
            add {
                this.connectionComponentCommissionListForComponentCompleted = ((ConnectionComponentCommissionListForComponentCompletedEventHandler)(System.Delegate.Combine(this.connectionComponentCommissionListForComponentCompleted, value)));
            }
            remove {
                this.connectionComponentCommissionListForComponentCompleted = ((ConnectionComponentCommissionListForComponentCompletedEventHandler)(System.Delegate.Remove(this.connectionComponentCommissionListForComponentCompleted, value)));
            }
        }

        public event ListConnectionDetailCompletedEventHandler ListConnectionDetailCompleted
        {
            add {
                this.listConnectionDetailCompleted = ((ListConnectionDetailCompletedEventHandler)(System.Delegate.Combine(this.listConnectionDetailCompleted, value)));
            }
            remove {
                this.listConnectionDetailCompleted = ((ListConnectionDetailCompletedEventHandler)(System.Delegate.Remove(this.listConnectionDetailCompleted, value)));
            }
        }

        public event SaveConnectionOnlyCompletedEventHandler SaveConnectionOnlyCompleted
        {
            add {
                this.saveConnectionOnlyCompleted = ((SaveConnectionOnlyCompletedEventHandler)(System.Delegate.Combine(this.saveConnectionOnlyCompleted, value)));
            }
            remove {
                this.saveConnectionOnlyCompleted = ((SaveConnectionOnlyCompletedEventHandler)(System.Delegate.Remove(this.saveConnectionOnlyCompleted, value)));
            }
        }

        public event CallConnectionCommissionCalculationCompletedEventHandler CallConnectionCommissionCalculationCompleted
        {
            add {
                this.callConnectionCommissionCalculationCompleted = ((CallConnectionCommissionCalculationCompletedEventHandler)(System.Delegate.Combine(this.callConnectionCommissionCalculationCompleted, value)));
            }
            remove {
                this.callConnectionCommissionCalculationCompleted = ((CallConnectionCommissionCalculationCompletedEventHandler)(System.Delegate.Remove(this.callConnectionCommissionCalculationCompleted, value)));
            }
        }

        /// <summary>
        /// When this list is invoked as a multicast delegate, an exception thrown by one handler
        /// stops the handlers after it from running and passes to the caller of the invocation.
        /// </summary>
        public event PenetrationReportCompletedEventHandler PenetrationReportCompleted
        {
            add {
                // A handler added while the list is being invoked is not called during that
                // invocation, because the invocation runs over the old immutable list while the
                // field now points to a new one.
                this.penetrationReportCompleted = ((PenetrationReportCompletedEventHandler)(System.Delegate.Combine(this.penetrationReportCompleted, value)));
            }
            remove {
                this.penetrationReportCompleted = ((PenetrationReportCompletedEventHandler)(System.Delegate.Remove(this.penetrationReportCompleted, value)));
            }
        }

        public event ConnectionProofApplicationPrintSelectCompletedEventHandler ConnectionProofApplicationPrintSelectCompleted
        {
            add {
                this.connectionProofApplicationPrintSelectCompleted = ((ConnectionProofApplicationPrintSelectCompletedEventHandler)(System.Delegate.Combine(this.connectionProofApplicationPrintSelectCompleted, value)));
            }
            remove {
                this.connectionProofApplicationPrintSelectCompleted = ((ConnectionProofApplicationPrintSelectCompletedEventHandler)(System.Delegate.Remove(this.connectionProofApplicationPrintSelectCompleted, value)));
            }
        }

        public event ConnectionProofApplicationPrintSelectByDespatchCompletedEventHandler ConnectionProofApplicationPrintSelectByDespatchCompleted
        {
            add {
                this.connectionProofApplicationPrintSelectByDespatchCompleted = ((ConnectionProofApplicationPrintSelectByDespatchCompletedEventHandler)(System.Delegate.Combine(this.connectionProofApplicationPrintSelectByDespatchCompleted, value)));
            }
            remove {
                this.connectionProofApplicationPrintSelectByDespatchCompleted = ((ConnectionProofApplicationPrintSelectByDespatchCompletedEventHandler)(System.Delegate.Remove(this.connectionProofApplicationPrintSelectByDespatchCompleted, value)));
            }
        }

        public event ConnectionPerformanceReportCompletedEventHandler ConnectionPerformanceReportCompleted
        {
            add {
                // The order of handlers is fixed at subscription time. For example, [A, B] stays
                // in that order, and removing A then re-adding it gives [B, A].
                this.connectionPerformanceReportCompleted = ((ConnectionPerformanceReportCompletedEventHandler)(System.Delegate.Combine(this.connectionPerformanceReportCompleted, value)));
            }
            remove {
                this.connectionPerformanceReportCompleted = ((ConnectionPerformanceReportCompletedEventHandler)(System.Delegate.Remove(this.connectionPerformanceReportCompleted, value)));
            }
        }

        public event NettConnectionReportCompletedEventHandler NettConnectionReportCompleted
        {
            add {
                this.nettConnectionReportCompleted = ((NettConnectionReportCompletedEventHandler)(System.Delegate.Combine(this.nettConnectionReportCompleted, value)));
            }
            remove {
                this.nettConnectionReportCompleted = ((NettConnectionReportCompletedEventHandler)(System.Delegate.Remove(this.nettConnectionReportCompleted, value)));
            }
        }

        public event ConnectionAnalysisReportCompletedEventHandler ConnectionAnalysisReportCompleted
        {
            add {
                this.connectionAnalysisReportCompleted = ((ConnectionAnalysisReportCompletedEventHandler)(System.Delegate.Combine(this.connectionAnalysisReportCompleted, value)));
            }
            remove {
                this.connectionAnalysisReportCompleted = ((ConnectionAnalysisReportCompletedEventHandler)(System.Delegate.Remove(this.connectionAnalysisReportCompleted, value)));
            }
        }

        public event ConnectionRenewalReportCompletedEventHandler ConnectionRenewalReportCompleted
        {
            add {
                this.connectionRenewalReportCompleted = ((ConnectionRenewalReportCompletedEventHandler)(System.Delegate.Combine(this.connectionRenewalReportCompleted, value)));
            }
            remove {
                this.connectionRenewalReportCompleted = ((ConnectionRenewalReportCompletedEventHandler)(System.Delegate.Remove(this.connectionRenewalReportCompleted, value)));
            }
        }

        /// <summary>
        /// The accessors run no check beyond Combine and Remove, so the field holds exactly what
        /// subscribers have added minus what they have removed.
        /// </summary>
        public event ConnectionListCompletedEventHandler ConnectionListCompleted
        {
            add {
                this.connectionListCompleted = ((ConnectionListCompletedEventHandler)(System.Delegate.Combine(this.connectionListCompleted, value)));
            }
            remove {
                this.connectionListCompleted = ((ConnectionListCompletedEventHandler)(System.Delegate.Remove(this.connectionListCompleted, value)));
            }
        }

        /// <summary>
        /// This event is independent of ConnectionListCompleted above despite the overlapping name.
        /// Subscribing here changes only connectionListForCustomerCompleted.
        /// </summary>
        public event ConnectionListForCustomerCompletedEventHandler ConnectionListForCustomerCompleted
        {
            add {
                // Like every add accessor in this class, this reads the field, combines, and
                // writes the result back as separate steps. The field becomes non-null with the
                // first handler subscribed.
                this.connectionListForCustomerCompleted = ((ConnectionListForCustomerCompletedEventHandler)(System.Delegate.Combine(this.connectionListForCustomerCompleted, value)));
            }
            remove {
                // Once the last handler is removed, the field is null again, the same state it had
                // before any subscription.
                this.connectionListForCustomerCompleted = ((ConnectionListForCustomerCompletedEventHandler)(System.Delegate.Remove(this.connectionListForCustomerCompleted, value)));
            }
        }
    }
}
