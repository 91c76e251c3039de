#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        #if false // repeated: built from wsMain.ProductImportsAndProofs.cs
        /// <remarks/>
        public event MapEventTypeListCompletedEventHandler MapEventTypeListCompleted;
        
        /// <remarks/>
        public event ProductImportListCompletedEventHandler ProductImportListCompleted;
        
        /// <remarks/>
        public event ProductImportSaveCompletedEventHandler ProductImportSaveCompleted;
        
        /// <remarks/>
        public event SelectProductImportCompletedEventHandler SelectProductImportCompleted;
        
        /// <remarks/>
        public event ProofCategoryListCompletedEventHandler ProofCategoryListCompleted;
        
        /// <remarks/>
        public event ProofCategorySaveCompletedEventHandler ProofCategorySaveCompleted;
        
        /// <remarks/>
        public event ProofNotificationsCompletedEventHandler ProofNotificationsCompleted;
        
        /// <remarks/>
        public event ProofNotificationsDetailsCompletedEventHandler ProofNotificationsDetailsCompleted;
        
        /// <remarks/>
        public event ProofReviewStatusListCompletedEventHandler ProofReviewStatusListCompleted;
        
        /// <remarks/>
        public event ProofQualityListCompletedEventHandler ProofQualityListCompleted;
        
        /// <remarks/>
        public event ProofReviewPendingListCompletedEventHandler ProofReviewPendingListCompleted;
        
        /// <remarks/>
        public event ProofReviewStatusUpdateCompletedEventHandler ProofReviewStatusUpdateCompleted;
        
        /// <remarks/>
        public event SaveCreditCheckCompletedEventHandler SaveCreditCheckCompleted;
        #endif
        
        /// <remarks/>
        public event CreditCheckListCompletedEventHandler CreditCheckListCompleted;
        
        /// <remarks/>
        public event CreditCheckStatusListCompletedEventHandler CreditCheckStatusListCompleted;
        
        /// <remarks/>
        public event GetPropositionIDCompletedEventHandler GetPropositionIDCompleted;
        
        /// <remarks/>
        public event GetDeviceorTariffIDCompletedEventHandler GetDeviceorTariffIDCompleted;
        
        /// <remarks/>
        public event Get3IDsCompletedEventHandler Get3IDsCompleted;
        
        /// <remarks/>
        public event SynchronisingIDCompletedEventHandler SynchronisingIDCompleted;
        
        /// <remarks/>
        public event ProductSynchronizingCompletedEventHandler ProductSynchronizingCompleted;
        
        /// <remarks/>
        public event Cv2AvsCheckResultListCompletedEventHandler Cv2AvsCheckResultListCompleted;
        
        /// <remarks/>
        public event Cv2AvsCheckResultSaveCompletedEventHandler Cv2AvsCheckResultSaveCompleted;
        
        /// <remarks/>
        public event ReplenishingFormulaListCompletedEventHandler ReplenishingFormulaListCompleted;
        
        /// <remarks/>
        public event ReplenishingFormulaSaveCompletedEventHandler ReplenishingFormulaSaveCompleted;
        
        /// <remarks/>
        public event VolumeBonusConnectionTypeListCompletedEventHandler VolumeBonusConnectionTypeListCompleted;
        
        /// <remarks/>
        public event VolumeBonusMatrixCompletedEventHandler VolumeBonusMatrixCompleted;
        
        /// <remarks/>
        public event VolumeBonusMatrixListCompletedEventHandler VolumeBonusMatrixListCompleted;
    }

}

#pragma warning restore 1591
