using System;

namespace calritro.cardtransaction
{
    /// <summary>
    /// Routes payment, refund, login and logout requests to a vendor implementation chosen by an
    /// integer ID. Only ID 1 does any work; any other ID leaves strResponse untouched, except in
    /// Payment, which clears it first.
    /// </summary>
    public class cCardPayment
    {
        /// <summary>
        /// Shared by all four methods, so an unhandled vendor ID returns whatever the previous call
        /// on this instance stored, or null on a fresh instance. Payment returns null in that case.
        /// </summary>
        string[] strResponse;

        /// <summary>
        /// Returns the terminal service's reply split on commas, or the 18-slot failure array built
        /// by cCommidea when the service does not acknowledge.
        /// </summary>
        public string[] Payment(int intVendorID, double dblAmount, Int64 intAccountID, string strReference, string strUrl, string strPort)
        {
            try
            {
                strResponse = null;
                switch (intVendorID)
                {
                    case 1:
                        cCommidea objNewTrans = new cCommidea();
                        strResponse = objNewTrans.Payment(dblAmount, intAccountID, strReference, strUrl, strPort);
                        break;
                    case 2:
                        break;
                    default:
                        break;
                }




                return strResponse;
            }
            catch (Exception ex)
            {
                // Rethrowing with "throw ex" resets the stack trace to this line, so the original
                // failure point inside cCommidea is lost to the caller.
                throw ex;
            }
        }
        /// <summary>
        /// Same dispatch as Payment; a refund is only carried out for vendor ID 1.
        /// </summary>
        public string[] Refund(int intVendorID, double dblAmount, Int64 intAccountID, string strReference, string strUrl, string strPort)
        {
            try
            {
                switch (intVendorID)
                {
                    case 1:
                        cCommidea objNewTrans = new cCommidea();
                        strResponse = objNewTrans.Refund(dblAmount, intAccountID, strReference, strUrl, strPort);
                        break;
                    case 2:
                        break;
                    default:
                        break;
                }

                return strResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// strPath is the folder holding OciusSentinel.exe, used to start the service if it is not
        /// running.
        /// </summary>
        public string[] Login(int intVendorID, string strPath, string strUrl, string strPort, string strUserName, string strPassword)
        {
            try
            {
                switch (intVendorID)
                {
                    case 1:
                        cCommidea objCommidea = new cCommidea();
                        strResponse = objCommidea.Login(strPath, strUrl, strPort, strUserName, strPassword);
                        break;
                    case 2:
                        break;
                    default:
                        break;
                }
                return strResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Logout only needs the port, because cCommidea always connects to localhost for it.
        /// </summary>
        public string[] LogOut(int intVendorID, string strPort)
        {
            try
            {
                switch (intVendorID)
                {

                    case 1:
                        cCommidea objCommidea = new cCommidea();
                        strResponse = objCommidea.LogOut(strPort);
                        break;
                    case 2:
                        break;
                    default:
                        break;
                }
                return strResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
    }
}
