namespace Calritro.View.Common.ws { 
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        

        #if false // repeated: built from wsMain.SupplierAndProductCommissionEvents.cs
        /// <remarks/>
        public event ProductCommissionCountryforSynchronizingCompletedEventHandler ProductCommissionCountryforSynchronizingCompleted;
        

        /// <remarks/>
        public event DispatchedItemDetailsCompletedEventHandler DispatchedItemDetailsCompleted;
        

        /// <remarks/>
        public event ProductCommissionCountryListForIDCompletedEventHandler ProductCommissionCountryListForIDCompleted;
        

        /// <remarks/>
        public event ProductCommissionCountryListForIDandEffectiveDateCompletedEventHandler ProductCommissionCountryListForIDandEffectiveDateCompleted;
        

        /// <remarks/>
        public event ProductCommissionCountryListCompletedEventHandler ProductCommissionCountryListCompleted;
        

        /// <remarks/>
        public event ListProductCommissionCountryCompletedEventHandler ListProductCommissionCountryCompleted;
        

        /// <remarks/>
        public event SaveProductCommissionCountryForSynchronizingCompletedEventHandler SaveProductCommissionCountryForSynchronizingCompleted;
        #endif
        

        /// <remarks/>
        public event SaveProductCommissionCountryCompletedEventHandler SaveProductCommissionCountryCompleted;
        

        /// <remarks/>
        public event ProductCommissionCountrySaveCompletedEventHandler ProductCommissionCountrySaveCompleted;
        

        /// <remarks/>
        public event ProductCommissionCountryDeleteCompletedEventHandler ProductCommissionCountryDeleteCompleted;
        

        /// <remarks/>
        public event ProductBarCodeSaveCompletedEventHandler ProductBarCodeSaveCompleted;
        

        /// <remarks/>
        public event ProductBarCodeListCompletedEventHandler ProductBarCodeListCompleted;
        

        /// <remarks/>
        public event ProductClassTaxRateListCompletedEventHandler ProductClassTaxRateListCompleted;
        

        /// <remarks/>
        public event ProductPriceSetUpListCompletedEventHandler ProductPriceSetUpListCompleted;
        

        /// <remarks/>
        public void ProductCommissionCountryforSynchronizingAsync(int ProductSupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            this.ProductCommissionCountryforSynchronizingAsync(ProductSupplierID, EffectiveDate, Latest, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCommissionCountryforSynchronizingAsync(int ProductSupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode, object userState) {
            if ((this.ProductCommissionCountryforSynchronizingOperationCompleted == null)) {
                this.ProductCommissionCountryforSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCommissionCountryforSynchronizingOperationCompleted);
            }
            this.InvokeAsync("ProductCommissionCountryforSynchronizing", new object[] {
                        ProductSupplierID,
                        EffectiveDate,
                        Latest,
                        strDealerCode}, this.ProductCommissionCountryforSynchronizingOperationCompleted, userState);
        }
        
        private void OnProductCommissionCountryforSynchronizingOperationCompleted(object arg) {
            if ((this.ProductCommissionCountryforSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCommissionCountryforSynchronizingCompleted(this, new ProductCommissionCountryforSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DispatchedItemDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DispatchedItemDetails(int ProductID, int CustomerID, int ChannelID, string TrackableNo, int ProductClassID, int TrackableItemID, bool WithConnected, string strDealerCode) {
            object[] results = this.Invoke("DispatchedItemDetails", new object[] {
                        ProductID,
                        CustomerID,
                        ChannelID,
                        TrackableNo,
                        ProductClassID,
                        TrackableItemID,
                        WithConnected,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DispatchedItemDetailsAsync(int ProductID, int CustomerID, int ChannelID, string TrackableNo, int ProductClassID, int TrackableItemID, bool WithConnected, string strDealerCode) {
            this.DispatchedItemDetailsAsync(ProductID, CustomerID, ChannelID, TrackableNo, ProductClassID, TrackableItemID, WithConnected, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DispatchedItemDetailsAsync(int ProductID, int CustomerID, int ChannelID, string TrackableNo, int ProductClassID, int TrackableItemID, bool WithConnected, string strDealerCode, object userState) {
            if ((this.DispatchedItemDetailsOperationCompleted == null)) {
                this.DispatchedItemDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDispatchedItemDetailsOperationCompleted);
            }
            this.InvokeAsync("DispatchedItemDetails", new object[] {
                        ProductID,
                        CustomerID,
                        ChannelID,
                        TrackableNo,
                        ProductClassID,
                        TrackableItemID,
                        WithConnected,
                        strDealerCode}, this.DispatchedItemDetailsOperationCompleted, userState);
        }
        
        private void OnDispatchedItemDetailsOperationCompleted(object arg) {
            if ((this.DispatchedItemDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DispatchedItemDetailsCompleted(this, new DispatchedItemDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCommissionCountryListForID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCommissionCountryListForID(int iProductSupplierID, string strDealerCode) {
            object[] results = this.Invoke("ProductCommissionCountryListForID", new object[] {
                        iProductSupplierID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCommissionCountryListForIDAsync(int iProductSupplierID, string strDealerCode) {
            this.ProductCommissionCountryListForIDAsync(iProductSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCommissionCountryListForIDAsync(int iProductSupplierID, string strDealerCode, object userState) {
            if ((this.ProductCommissionCountryListForIDOperationCompleted == null)) {
                this.ProductCommissionCountryListForIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCommissionCountryListForIDOperationCompleted);
            }
            this.InvokeAsync("ProductCommissionCountryListForID", new object[] {
                        iProductSupplierID,
                        strDealerCode}, this.ProductCommissionCountryListForIDOperationCompleted, userState);
        }
        
        private void OnProductCommissionCountryListForIDOperationCompleted(object arg) {
            if ((this.ProductCommissionCountryListForIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCommissionCountryListForIDCompleted(this, new ProductCommissionCountryListForIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCommissionCountryListForIDandEffectiveDate" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCommissionCountryListForIDandEffectiveDate(int iProductSupplierID, System.DateTime EffectiveDate, string strDealerCode) {
            object[] results = this.Invoke("ProductCommissionCountryListForIDandEffectiveDate", new object[] {
                        iProductSupplierID,
                        EffectiveDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCommissionCountryListForIDandEffectiveDateAsync(int iProductSupplierID, System.DateTime EffectiveDate, string strDealerCode) {
            this.ProductCommissionCountryListForIDandEffectiveDateAsync(iProductSupplierID, EffectiveDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCommissionCountryListForIDandEffectiveDateAsync(int iProductSupplierID, System.DateTime EffectiveDate, string strDealerCode, object userState) {
            if ((this.ProductCommissionCountryListForIDandEffectiveDateOperationCompleted == null)) {
                this.ProductCommissionCountryListForIDandEffectiveDateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCommissionCountryListForIDandEffectiveDateOperationCompleted);
            }
            this.InvokeAsync("ProductCommissionCountryListForIDandEffectiveDate", new object[] {
                        iProductSupplierID,
                        EffectiveDate,
                        strDealerCode}, this.ProductCommissionCountryListForIDandEffectiveDateOperationCompleted, userState);
        }
        
        private void OnProductCommissionCountryListForIDandEffectiveDateOperationCompleted(object arg) {
            if ((this.ProductCommissionCountryListForIDandEffectiveDateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCommissionCountryListForIDandEffectiveDateCompleted(this, new ProductCommissionCountryListForIDandEffectiveDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCommissionCountryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCommissionCountryList(int iProductID, int iCountryID, int iProductSupplierID, int iSupplierID, System.DateTime dtEffectiveDate, int iCheckExistance, string strDealerCode) {
            object[] results = this.Invoke("ProductCommissionCountryList", new object[] {
                        iProductID,
                        iCountryID,
                        iProductSupplierID,
                        iSupplierID,
                        dtEffectiveDate,
                        iCheckExistance,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCommissionCountryListAsync(int iProductID, int iCountryID, int iProductSupplierID, int iSupplierID, System.DateTime dtEffectiveDate, int iCheckExistance, string strDealerCode) {
            this.ProductCommissionCountryListAsync(iProductID, iCountryID, iProductSupplierID, iSupplierID, dtEffectiveDate, iCheckExistance, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCommissionCountryListAsync(int iProductID, int iCountryID, int iProductSupplierID, int iSupplierID, System.DateTime dtEffectiveDate, int iCheckExistance, string strDealerCode, object userState) {
            if ((this.ProductCommissionCountryListOperationCompleted == null)) {
                this.ProductCommissionCountryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCommissionCountryListOperationCompleted);
            }
            this.InvokeAsync("ProductCommissionCountryList", new object[] {
                        iProductID,
                        iCountryID,
                        iProductSupplierID,
                        iSupplierID,
                        dtEffectiveDate,
                        iCheckExistance,
                        strDealerCode}, this.ProductCommissionCountryListOperationCompleted, userState);
        }
        
        private void OnProductCommissionCountryListOperationCompleted(object arg) {
            if ((this.ProductCommissionCountryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCommissionCountryListCompleted(this, new ProductCommissionCountryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProductCommissionCountry", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProductCommissionCountry(int iProductID, int iCountryID, int iProductSupplierID, int iSupplierID, System.DateTime dtEffectiveDate, bool bFuture, string strDealerCode) {
            object[] results = this.Invoke("ListProductCommissionCountry", new object[] {
                        iProductID,
                        iCountryID,
                        iProductSupplierID,
                        iSupplierID,
                        dtEffectiveDate,
                        bFuture,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListProductCommissionCountryAsync(int iProductID, int iCountryID, int iProductSupplierID, int iSupplierID, System.DateTime dtEffectiveDate, bool bFuture, string strDealerCode) {
            this.ListProductCommissionCountryAsync(iProductID, iCountryID, iProductSupplierID, iSupplierID, dtEffectiveDate, bFuture, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListProductCommissionCountryAsync(int iProductID, int iCountryID, int iProductSupplierID, int iSupplierID, System.DateTime dtEffectiveDate, bool bFuture, string strDealerCode, object userState) {
            if ((this.ListProductCommissionCountryOperationCompleted == null)) {
                this.ListProductCommissionCountryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProductCommissionCountryOperationCompleted);
            }
            this.InvokeAsync("ListProductCommissionCountry", new object[] {
                        iProductID,
                        iCountryID,
                        iProductSupplierID,
                        iSupplierID,
                        dtEffectiveDate,
                        bFuture,
                        strDealerCode}, this.ListProductCommissionCountryOperationCompleted, userState);
        }
        
        private void OnListProductCommissionCountryOperationCompleted(object arg) {
            if ((this.ListProductCommissionCountryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListProductCommissionCountryCompleted(this, new ListProductCommissionCountryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveProductCommissionCountryForSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveProductCommissionCountryForSynchronizing(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("SaveProductCommissionCountryForSynchronizing", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void SaveProductCommissionCountryForSynchronizingAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveProductCommissionCountryForSynchronizingAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveProductCommissionCountryForSynchronizingAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveProductCommissionCountryForSynchronizingOperationCompleted == null)) {
                this.SaveProductCommissionCountryForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveProductCommissionCountryForSynchronizingOperationCompleted);
            }
            this.InvokeAsync("SaveProductCommissionCountryForSynchronizing", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveProductCommissionCountryForSynchronizingOperationCompleted, userState);
        }
        
        private void OnSaveProductCommissionCountryForSynchronizingOperationCompleted(object arg) {
            if ((this.SaveProductCommissionCountryForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveProductCommissionCountryForSynchronizingCompleted(this, new SaveProductCommissionCountryForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveProductCommissionCountry", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveProductCommissionCountry(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("SaveProductCommissionCountry", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void SaveProductCommissionCountryAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveProductCommissionCountryAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveProductCommissionCountryAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveProductCommissionCountryOperationCompleted == null)) {
                this.SaveProductCommissionCountryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveProductCommissionCountryOperationCompleted);
            }
            this.InvokeAsync("SaveProductCommissionCountry", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveProductCommissionCountryOperationCompleted, userState);
        }
        
        private void OnSaveProductCommissionCountryOperationCompleted(object arg) {
            if ((this.SaveProductCommissionCountryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveProductCommissionCountryCompleted(this, new SaveProductCommissionCountryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCommissionCountrySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductCommissionCountrySave(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode) {
            object[] results = this.Invoke("ProductCommissionCountrySave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCommissionCountrySaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode) {
            this.ProductCommissionCountrySaveAsync(dsChanges, bNewSupplier, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCommissionCountrySaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode, object userState) {
            if ((this.ProductCommissionCountrySaveOperationCompleted == null)) {
                this.ProductCommissionCountrySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCommissionCountrySaveOperationCompleted);
            }
            this.InvokeAsync("ProductCommissionCountrySave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        strDealerCode}, this.ProductCommissionCountrySaveOperationCompleted, userState);
        }
        
        private void OnProductCommissionCountrySaveOperationCompleted(object arg) {
            if ((this.ProductCommissionCountrySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCommissionCountrySaveCompleted(this, new ProductCommissionCountrySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCommissionCountryDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductCommissionCountryDelete(int iProductID, int iSupplierID, int iCountryID, System.DateTime dtEffectiveDate, string strDealerCode) {
            object[] results = this.Invoke("ProductCommissionCountryDelete", new object[] {
                        iProductID,
                        iSupplierID,
                        iCountryID,
                        dtEffectiveDate,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCommissionCountryDeleteAsync(int iProductID, int iSupplierID, int iCountryID, System.DateTime dtEffectiveDate, string strDealerCode) {
            this.ProductCommissionCountryDeleteAsync(iProductID, iSupplierID, iCountryID, dtEffectiveDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCommissionCountryDeleteAsync(int iProductID, int iSupplierID, int iCountryID, System.DateTime dtEffectiveDate, string strDealerCode, object userState) {
            if ((this.ProductCommissionCountryDeleteOperationCompleted == null)) {
                this.ProductCommissionCountryDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCommissionCountryDeleteOperationCompleted);
            }
            this.InvokeAsync("ProductCommissionCountryDelete", new object[] {
                        iProductID,
                        iSupplierID,
                        iCountryID,
                        dtEffectiveDate,
                        strDealerCode}, this.ProductCommissionCountryDeleteOperationCompleted, userState);
        }
        
        private void OnProductCommissionCountryDeleteOperationCompleted(object arg) {
            if ((this.ProductCommissionCountryDeleteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCommissionCountryDeleteCompleted(this, new ProductCommissionCountryDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductBarCodeSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductBarCodeSave(System.Data.DataSet dsChanges, int iProductID, string strDealerCode) {
            object[] results = this.Invoke("ProductBarCodeSave", new object[] {
                        dsChanges,
                        iProductID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductBarCodeSaveAsync(System.Data.DataSet dsChanges, int iProductID, string strDealerCode) {
            this.ProductBarCodeSaveAsync(dsChanges, iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductBarCodeSaveAsync(System.Data.DataSet dsChanges, int iProductID, string strDealerCode, object userState) {
            if ((this.ProductBarCodeSaveOperationCompleted == null)) {
                this.ProductBarCodeSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductBarCodeSaveOperationCompleted);
            }
            this.InvokeAsync("ProductBarCodeSave", new object[] {
                        dsChanges,
                        iProductID,
                        strDealerCode}, this.ProductBarCodeSaveOperationCompleted, userState);
        }
        
        private void OnProductBarCodeSaveOperationCompleted(object arg) {
            if ((this.ProductBarCodeSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductBarCodeSaveCompleted(this, new ProductBarCodeSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductBarCodeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductBarCodeList(int iProductID, string strDealerCode) {
            object[] results = this.Invoke("ProductBarCodeList", new object[] {
                        iProductID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductBarCodeListAsync(int iProductID, string strDealerCode) {
            this.ProductBarCodeListAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductBarCodeListAsync(int iProductID, string strDealerCode, object userState) {
            if ((this.ProductBarCodeListOperationCompleted == null)) {
                this.ProductBarCodeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductBarCodeListOperationCompleted);
            }
            this.InvokeAsync("ProductBarCodeList", new object[] {
                        iProductID,
                        strDealerCode}, this.ProductBarCodeListOperationCompleted, userState);
        }
        
        private void OnProductBarCodeListOperationCompleted(object arg) {
            if ((this.ProductBarCodeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductBarCodeListCompleted(this, new ProductBarCodeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductClassTaxRateList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductClassTaxRateList(int iProductClassID, string strDealerCode) {
            object[] results = this.Invoke("ProductClassTaxRateList", new object[] {
                        iProductClassID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductClassTaxRateListAsync(int iProductClassID, string strDealerCode) {
            this.ProductClassTaxRateListAsync(iProductClassID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductClassTaxRateListAsync(int iProductClassID, string strDealerCode, object userState) {
            if ((this.ProductClassTaxRateListOperationCompleted == null)) {
                this.ProductClassTaxRateListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductClassTaxRateListOperationCompleted);
            }
            this.InvokeAsync("ProductClassTaxRateList", new object[] {
                        iProductClassID,
                        strDealerCode}, this.ProductClassTaxRateListOperationCompleted, userState);
        }
        
        private void OnProductClassTaxRateListOperationCompleted(object arg) {
            if ((this.ProductClassTaxRateListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductClassTaxRateListCompleted(this, new ProductClassTaxRateListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceSetUpList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceSetUpList(int iProductID, int isupplierID, System.DateTime dEffectiveDate, int bFuture, string strDealerCode) {
            object[] results = this.Invoke("ProductPriceSetUpList", new object[] {
                        iProductID,
                        isupplierID,
                        dEffectiveDate,
                        bFuture,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductPriceSetUpListAsync(int iProductID, int isupplierID, System.DateTime dEffectiveDate, int bFuture, string strDealerCode) {
            this.ProductPriceSetUpListAsync(iProductID, isupplierID, dEffectiveDate, bFuture, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductPriceSetUpListAsync(int iProductID, int isupplierID, System.DateTime dEffectiveDate, int bFuture, string strDealerCode, object userState) {
            if ((this.ProductPriceSetUpListOperationCompleted == null)) {
                this.ProductPriceSetUpListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceSetUpListOperationCompleted);
            }
            this.InvokeAsync("ProductPriceSetUpList", new object[] {
                        iProductID,
                        isupplierID,
                        dEffectiveDate,
                        bFuture,
                        strDealerCode}, this.ProductPriceSetUpListOperationCompleted, userState);
        }
        
        private void OnProductPriceSetUpListOperationCompleted(object arg) {
            if ((this.ProductPriceSetUpListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceSetUpListCompleted(this, new ProductPriceSetUpListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
