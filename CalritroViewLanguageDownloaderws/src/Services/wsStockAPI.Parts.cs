// Client proxy of the wsStockAPI web service (continued): what an import's error result says
// about the record it refused — the record's key (name, or product code for a product) and why.
// ImportExportExcel.ListImportErrors marks the refused rows of the imported file by them.
#pragma warning disable 1591

namespace Calritro.View.Common.wsStockAPI {

    public partial class ErrorResult {

        private string nameField;

        private string errorMessageField;

        /// <remarks/>
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }

        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
}
