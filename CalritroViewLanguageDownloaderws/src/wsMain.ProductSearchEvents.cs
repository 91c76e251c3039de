namespace Calritro.View.Common.ws {
    using System.CodeDom.Compiler;
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        #if false // repeated: built from wsMain.ProductSearchRetail.cs
        public event ProductSearchRetailByte2CompletedEventHandler ProductSearchRetailByte2Completed;
        #endif
        
        public event ProductSearchChannelForNetDelaersCompletedEventHandler ProductSearchChannelForNetDelaersCompleted;
        
        public event ProductSearchWithFCColumnCompletedEventHandler ProductSearchWithFCColumnCompleted;
        
        public event ProductSearchChannel1CompletedEventHandler ProductSearchChannel1Completed;
        
        public event ProductSearchChannel2CompletedEventHandler ProductSearchChannel2Completed;
        
        public event ProductSearchChannelByConnectionTypeCompletedEventHandler ProductSearchChannelByConnectionTypeCompleted;
        
        public event ProductSearchWithFCColumn1CompletedEventHandler ProductSearchWithFCColumn1Completed;
        
        public event ProductSearchChannelForNetDelaers1CompletedEventHandler ProductSearchChannelForNetDelaers1Completed;
        
        public event ProductSearchChannelByte1CompletedEventHandler ProductSearchChannelByte1Completed;
        
        #if false // repeated: built from wsMain.ConnectionProductSearch.cs
        public event ProductSearchChannelByte2CompletedEventHandler ProductSearchChannelByte2Completed;
        
        public event ProductSearchChannelByConnectionTypeByteCompletedEventHandler ProductSearchChannelByConnectionTypeByteCompleted;
        
        public event ListProductsInFulfillemtSiteCompletedEventHandler ListProductsInFulfillemtSiteCompleted;
        
        public event ProductSupplierSearchAltCompletedEventHandler ProductSupplierSearchAltCompleted;
        
        public event ConnectionProductSearchCompletedEventHandler ConnectionProductSearchCompleted;
        
        public event ConnectionProductSearchByConnectionTypeCompletedEventHandler ConnectionProductSearchByConnectionTypeCompleted;
        
        public event ProductSearchSaleCompletedEventHandler ProductSearchSaleCompleted;
        #endif
        
        public event ProductSearchByBarcodeCompletedEventHandler ProductSearchByBarcodeCompleted;
        
        public event ProductListAddOnCompletedEventHandler ProductListAddOnCompleted;
        
        public event ProductListCompletedEventHandler ProductListCompleted;
        
        public event ProductSiteContainerListCompletedEventHandler ProductSiteContainerListCompleted;
        
        public event ProductByTypeListCompletedEventHandler ProductByTypeListCompleted;
        
        public event ProductByTypeListForNetworkCompletedEventHandler ProductByTypeListForNetworkCompleted;
        
        public event ProductByTypeByteListCompletedEventHandler ProductByTypeByteListCompleted;
        
        public event ProductPriceListCompletedEventHandler ProductPriceListCompleted;
        
        public event PrePayTariffsCompletedEventHandler PrePayTariffsCompleted;
    }
}
