namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System.Xml.Schema;
    using System.Windows.Forms;
    using System.Web.Services;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        #if false // repeated: built from wsMain.EmployeeRolesAndMenus.cs
        private EmployeeRoleSaveCompletedEventHandler EmployeeRoleSaveCompletedEvent;
        
        private EmployeePwdSaveCompletedEventHandler EmployeePwdSaveCompletedEvent;
        
        private EmployeePwdSave1CompletedEventHandler EmployeePwdSave1CompletedEvent;
        
        private EmployeeMenuCompletedEventHandler EmployeeMenuCompletedEvent;
        
        private EmployeeMenuDatasetCompletedEventHandler EmployeeMenuDatasetCompletedEvent;
        
        private EmployeeMenuForFunctionCompletedEventHandler EmployeeMenuForFunctionCompletedEvent;
        
        private FunctionListCompletedEventHandler FunctionListCompletedEvent;
        
        private EmployeeFunctionListCompletedEventHandler EmployeeFunctionListCompletedEvent;
        
        private EmployeeLoginCompletedEventHandler EmployeeLoginCompletedEvent;
        #endif
        
        private EmployeeLogoutUpdateCompletedEventHandler EmployeeLogoutUpdateCompletedEvent;
        
        private AccessPermitedCompletedEventHandler AccessPermitedCompletedEvent;
        
        private AccessPermitedForSaleReturnCompletedEventHandler AccessPermitedForSaleReturnCompletedEvent;
        
        private AccessPermited1CompletedEventHandler AccessPermited1CompletedEvent;
        
        private AccessPermitedFunctionsCompletedEventHandler AccessPermitedFunctionsCompletedEvent;
        
        private DataForLoadSaleWizardCompletedEventHandler DataForLoadSaleWizardCompletedEvent;
        
        private DataForLoadSaleByteListCompletedEventHandler DataForLoadSaleByteListCompletedEvent;
        
        private DataForLoadSaleCompletedEventHandler DataForLoadSaleCompletedEvent;
        
        private DataForLoadSaleCommonByteListCompletedEventHandler DataForLoadSaleCommonByteListCompletedEvent;
        
        private DataForLoadSaleCommonCompletedEventHandler DataForLoadSaleCommonCompletedEvent;
        
        private IsUserNameExistCompletedEventHandler IsUserNameExistCompletedEvent;
        
        private ListEmployeeListCompletedEventHandler ListEmployeeListCompletedEvent;
        
        private ListCutomerListCompletedEventHandler ListCutomerListCompletedEvent;
        
        private ValidateDistributerEmployeeByValCompletedEventHandler ValidateDistributerEmployeeByValCompletedEvent;
        
        private SaleOrderChangeFulfillMentSiteCompletedEventHandler SaleOrderChangeFulfillMentSiteCompletedEvent;
        
        /// <remarks/>
        public event EmployeeRoleSaveCompletedEventHandler EmployeeRoleSaveCompleted {
            add { EmployeeRoleSaveCompletedEvent += value; }
            remove { EmployeeRoleSaveCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeePwdSaveCompletedEventHandler EmployeePwdSaveCompleted {
            add { EmployeePwdSaveCompletedEvent += value; }
            remove { EmployeePwdSaveCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeePwdSave1CompletedEventHandler EmployeePwdSave1Completed {
            add { EmployeePwdSave1CompletedEvent += value; }
            remove { EmployeePwdSave1CompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeeMenuCompletedEventHandler EmployeeMenuCompleted {
            add { EmployeeMenuCompletedEvent += value; }
            remove { EmployeeMenuCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeeMenuDatasetCompletedEventHandler EmployeeMenuDatasetCompleted {
            add { EmployeeMenuDatasetCompletedEvent += value; }
            remove { EmployeeMenuDatasetCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeeMenuForFunctionCompletedEventHandler EmployeeMenuForFunctionCompleted {
            add { EmployeeMenuForFunctionCompletedEvent += value; }
            remove { EmployeeMenuForFunctionCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event FunctionListCompletedEventHandler FunctionListCompleted {
            add { FunctionListCompletedEvent += value; }
            remove { FunctionListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeeFunctionListCompletedEventHandler EmployeeFunctionListCompleted {
            add { EmployeeFunctionListCompletedEvent += value; }
            remove { EmployeeFunctionListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeeLoginCompletedEventHandler EmployeeLoginCompleted {
            add { EmployeeLoginCompletedEvent += value; }
            remove { EmployeeLoginCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event EmployeeLogoutUpdateCompletedEventHandler EmployeeLogoutUpdateCompleted {
            add { EmployeeLogoutUpdateCompletedEvent += value; }
            remove { EmployeeLogoutUpdateCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event AccessPermitedCompletedEventHandler AccessPermitedCompleted {
            add { AccessPermitedCompletedEvent += value; }
            remove { AccessPermitedCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event AccessPermitedForSaleReturnCompletedEventHandler AccessPermitedForSaleReturnCompleted {
            add { AccessPermitedForSaleReturnCompletedEvent += value; }
            remove { AccessPermitedForSaleReturnCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event AccessPermited1CompletedEventHandler AccessPermited1Completed {
            add { AccessPermited1CompletedEvent += value; }
            remove { AccessPermited1CompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event AccessPermitedFunctionsCompletedEventHandler AccessPermitedFunctionsCompleted {
            add { AccessPermitedFunctionsCompletedEvent += value; }
            remove { AccessPermitedFunctionsCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DataForLoadSaleWizardCompletedEventHandler DataForLoadSaleWizardCompleted {
            add { DataForLoadSaleWizardCompletedEvent += value; }
            remove { DataForLoadSaleWizardCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DataForLoadSaleByteListCompletedEventHandler DataForLoadSaleByteListCompleted {
            add { DataForLoadSaleByteListCompletedEvent += value; }
            remove { DataForLoadSaleByteListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DataForLoadSaleCompletedEventHandler DataForLoadSaleCompleted {
            add { DataForLoadSaleCompletedEvent += value; }
            remove { DataForLoadSaleCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DataForLoadSaleCommonByteListCompletedEventHandler DataForLoadSaleCommonByteListCompleted {
            add { DataForLoadSaleCommonByteListCompletedEvent += value; }
            remove { DataForLoadSaleCommonByteListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DataForLoadSaleCommonCompletedEventHandler DataForLoadSaleCommonCompleted {
            add { DataForLoadSaleCommonCompletedEvent += value; }
            remove { DataForLoadSaleCommonCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event IsUserNameExistCompletedEventHandler IsUserNameExistCompleted {
            add { IsUserNameExistCompletedEvent += value; }
            remove { IsUserNameExistCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event ListEmployeeListCompletedEventHandler ListEmployeeListCompleted {
            add { ListEmployeeListCompletedEvent += value; }
            remove { ListEmployeeListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event ListCutomerListCompletedEventHandler ListCutomerListCompleted {
            add { ListCutomerListCompletedEvent += value; }
            remove { ListCutomerListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event ValidateDistributerEmployeeByValCompletedEventHandler ValidateDistributerEmployeeByValCompleted {
            add { ValidateDistributerEmployeeByValCompletedEvent += value; }
            remove { ValidateDistributerEmployeeByValCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event SaleOrderChangeFulfillMentSiteCompletedEventHandler SaleOrderChangeFulfillMentSiteCompleted {
            add { SaleOrderChangeFulfillMentSiteCompletedEvent += value; }
            remove { SaleOrderChangeFulfillMentSiteCompletedEvent -= value; }
        }

        /// <remarks/>
        private ConnectionKeyIndicatorsForCompanyListCompletedEventHandler connectionKeyIndicatorsForCompanyListCompleted;
        
        /// <remarks/>
        private ConnectionKeyIndicatorsForSiteListCompletedEventHandler connectionKeyIndicatorsForSiteListCompleted;
        
        /// <remarks/>
        public event ConnectionKeyIndicatorsForCompanyListCompletedEventHandler ConnectionKeyIndicatorsForCompanyListCompleted {
            add { connectionKeyIndicatorsForCompanyListCompleted += value; }
            remove { connectionKeyIndicatorsForCompanyListCompleted -= value; }
        }

        /// <remarks/>
        public event ConnectionKeyIndicatorsForSiteListCompletedEventHandler ConnectionKeyIndicatorsForSiteListCompleted {
            add { connectionKeyIndicatorsForSiteListCompleted += value; }
            remove { connectionKeyIndicatorsForSiteListCompleted -= value; }
        }
    }
}
