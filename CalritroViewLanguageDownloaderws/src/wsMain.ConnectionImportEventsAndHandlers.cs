namespace Calritro.View.Common.ws {

    /// <summary>
    /// Every delegate in this file shares one shape: the sender plus a typed args object carrying
    /// the result of one asynchronous call. A handler for an XxxCompleted event must match the
    /// XxxCompletedEventHandler delegate of the same name, or the subscription will not compile.
    /// </summary>
    public delegate void ConnectionImportErrorListCompletedEventHandler(object sender, ConnectionImportErrorListCompletedEventArgs e);
    public delegate void ConnectionImportSettingListCompletedEventHandler(object sender, ConnectionImportSettingListCompletedEventArgs e);
    public delegate void ConnectionImportSettingsSaveCompletedEventHandler(object sender, ConnectionImportSettingsSaveCompletedEventArgs e);
    public delegate void GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompletedEventHandler(object sender, GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompletedEventArgs e);
    public delegate void ConnectionImportListCompletedEventHandler(object sender, ConnectionImportListCompletedEventArgs e);
    public delegate void ConnectionImportHistoryListCompletedEventHandler(object sender, ConnectionImportHistoryListCompletedEventArgs e);
    public delegate void ThreeConnectionFileInsertCompletedEventHandler(object sender, ThreeConnectionFileInsertCompletedEventArgs e);
    public delegate void TMobileConnectionFileInsertCompletedEventHandler(object sender, TMobileConnectionFileInsertCompletedEventArgs e);
    public delegate void DealerConnectionFileInsertCompletedEventHandler(object sender, DealerConnectionFileInsertCompletedEventArgs e);
    public delegate void OrangeConnectionFileInsertCompletedEventHandler(object sender, OrangeConnectionFileInsertCompletedEventArgs e);
    public delegate void PrepayConnectionFileInsertCompletedEventHandler(object sender, PrepayConnectionFileInsertCompletedEventArgs e);
    /// <summary>
    /// This delegate and its event carry a trailing 1 beside PrepayConnectionFileInsert, so that
    /// two separate completion notices exist for the prepay insert. A handler subscribed to one is
    /// not raised by the other.
    /// </summary>
    public delegate void PrepayConnectionFileInsert1CompletedEventHandler(object sender, PrepayConnectionFileInsert1CompletedEventArgs e);
    public delegate void PrepayConnectionFileUpdateCompletedEventHandler(object sender, PrepayConnectionFileUpdateCompletedEventArgs e);
    public delegate void PrepayConnectionFileListCompletedEventHandler(object sender, PrepayConnectionFileListCompletedEventArgs e);
    public delegate void TrackableItemSearchForDealerCompletedEventHandler(object sender, TrackableItemSearchForDealerCompletedEventArgs e);
    public delegate void ProductSupplierCodeUpdateCompletedEventHandler(object sender, ProductSupplierCodeUpdateCompletedEventArgs e);
    #if false // repeated: built from wsMain.SecurityToSupplierEventHandlers.cs
    public delegate void SelectNetworkDealerForImportCompletedEventHandler(object sender, SelectNetworkDealerForImportCompletedEventArgs e);
    #endif
    public delegate void ConnectionImportMandatoryFieldListCompletedEventHandler(object sender, ConnectionImportMandatoryFieldListCompletedEventArgs e);
    public delegate void SaveConnectionConfigurationCompletedEventHandler(object sender, SaveConnectionConfigurationCompletedEventArgs e);
    public delegate void SaveItemReceivingConfigurationCompletedEventHandler(object sender, SaveItemReceivingConfigurationCompletedEventArgs e);
    public delegate void SaveConnectionConfigurationDetailCompletedEventHandler(object sender, SaveConnectionConfigurationDetailCompletedEventArgs e);
    public delegate void SaveItemReceivingConfigurationDetailCompletedEventHandler(object sender, SaveItemReceivingConfigurationDetailCompletedEventArgs e);
    public delegate void ConnectionConfigurationListCompletedEventHandler(object sender, ConnectionConfigurationListCompletedEventArgs e);
    #if false // repeated: built from wsMain.SecurityToSupplierEventHandlers.cs
    public delegate void SupplierConfigurationListCompletedEventHandler(object sender, SupplierConfigurationListCompletedEventArgs e);
    #endif
    public delegate void ConnectionImportMapListCompletedEventHandler(object sender, ConnectionImportMapListCompletedEventArgs e);

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Each event is raised when its background call finishes. SoapHttpClientProtocol is a
        /// Windows Forms era client, so when the call is started from the UI thread a handler may
        /// touch controls directly.
        /// </summary>
        public event ConnectionImportErrorListCompletedEventHandler ConnectionImportErrorListCompleted;
        public event ConnectionImportSettingListCompletedEventHandler ConnectionImportSettingListCompleted;
        public event ConnectionImportSettingsSaveCompletedEventHandler ConnectionImportSettingsSaveCompleted;
        /// <summary>
        /// The network being looked up is only known from the request that was sent. A handler that
        /// needs it must take it from the user state passed with the call, because the event
        /// arguments hold only the outcome.
        /// </summary>
        public event GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompletedEventHandler GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompleted;
        public event ConnectionImportListCompletedEventHandler ConnectionImportListCompleted;
        public event ConnectionImportHistoryListCompletedEventHandler ConnectionImportHistoryListCompleted;
        public event ThreeConnectionFileInsertCompletedEventHandler ThreeConnectionFileInsertCompleted;
        public event TMobileConnectionFileInsertCompletedEventHandler TMobileConnectionFileInsertCompleted;
        public event DealerConnectionFileInsertCompletedEventHandler DealerConnectionFileInsertCompleted;
        public event OrangeConnectionFileInsertCompletedEventHandler OrangeConnectionFileInsertCompleted;
        public event PrepayConnectionFileInsertCompletedEventHandler PrepayConnectionFileInsertCompleted;
        public event PrepayConnectionFileInsert1CompletedEventHandler PrepayConnectionFileInsert1Completed;
        public event PrepayConnectionFileUpdateCompletedEventHandler PrepayConnectionFileUpdateCompleted;
        public event PrepayConnectionFileListCompletedEventHandler PrepayConnectionFileListCompleted;
        public event TrackableItemSearchForDealerCompletedEventHandler TrackableItemSearchForDealerCompleted;
        public event ProductSupplierCodeUpdateCompletedEventHandler ProductSupplierCodeUpdateCompleted;
        public event SelectNetworkDealerForImportCompletedEventHandler SelectNetworkDealerForImportCompleted;
        public event ConnectionImportMandatoryFieldListCompletedEventHandler ConnectionImportMandatoryFieldListCompleted;
        public event SaveConnectionConfigurationCompletedEventHandler SaveConnectionConfigurationCompleted;
        public event SaveItemReceivingConfigurationCompletedEventHandler SaveItemReceivingConfigurationCompleted;
        public event SaveConnectionConfigurationDetailCompletedEventHandler SaveConnectionConfigurationDetailCompleted;
        public event SaveItemReceivingConfigurationDetailCompletedEventHandler SaveItemReceivingConfigurationDetailCompleted;
        public event ConnectionConfigurationListCompletedEventHandler ConnectionConfigurationListCompleted;
        #if false // repeated: built from wsMain.ProductImportsAndProofs.cs
        public event SupplierConfigurationListCompletedEventHandler SupplierConfigurationListCompleted;
        public event ConnectionImportMapListCompletedEventHandler ConnectionImportMapListCompleted;
        #endif
    }
}
