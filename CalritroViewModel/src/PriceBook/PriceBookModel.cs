/*
 * Wraps the price book and utility web services for the view layer. Each method passes a search,
 * select or save parameter to a shared service client, along with credentials that are built from
 * the session on first use. It then unwraps the returned business object, and throws the service's
 * error message when the error flag is set or the list is null. The constructor points both
 * service clients at their URLs before any call is made. Several fetches switch the shared price
 * book client to decompression for one call and reset it in a finally block. Commission saves
 * flatten rows into delimited text, then serialise and deflate that text before sending it.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;


namespace Calritro.View.Model.PriceBook
{
    public class PriceBookModel
    {
        /// <summary>
        /// Cached price book credentials. They are read from the session only once, so a later
        /// change to the session's dealer code, user or password is not picked up until this is set
        /// to null.
        /// </summary>
        private Calritro.View.Common.wsPriceBookAPI.Authentication _wsAuth;
        protected Calritro.View.Common.wsPriceBookAPI.Authentication Auth_wsPriceBookAPI
        {
            get
            {
                // The null check makes the first read build the credentials; every later read
                // returns the same instance.
                if (_wsAuth == null)
                    _wsAuth = new Calritro.View.Common.wsPriceBookAPI.Authentication
                    {
                        DealerCode = Calritro.View.Common.cSession.DealerCode,
                        Password = Calritro.View.Common.cSession.Password,
                        UserName = Calritro.View.Common.cSession.UserName
                    };
                return _wsAuth;
            }
            set { _wsAuth = value; }
        }

        /// <summary>
        /// Separate credentials for the utility service, because each service proxy declares its
        /// own Authentication type; they are filled from the same session values.
        /// </summary>
        private Common.wsUtilityAPI.Authentication _wsUtilityAuth;
        private Common.wsUtilityAPI.Authentication Auth_wsUtilityAPI
        {
            get
            {
                if (_wsUtilityAuth == null)
                    _wsUtilityAuth = new Common.wsUtilityAPI.Authentication
                    {
                        DealerCode = Calritro.View.Common.cSession.DealerCode,
                        Password = Calritro.View.Common.cSession.Password,
                        UserName = Calritro.View.Common.cSession.UserName
                    };
                return _wsUtilityAuth;
            }
            set { _wsUtilityAuth = value; }
        }

        /// <summary>
        /// Sets the endpoint for both the price book and utility clients, so any method here can be
        /// called right after construction.
        /// </summary>
        public PriceBookModel()
        {
            try
            {
                Common.Common.SetAPIServiceURL(Common.APIServices.PriceBook);
                Common.Common.SetAPIServiceURL(Common.APIServices.Utility);                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// ActualRecordCount is assigned only on success; on failure the method throws, so callers
        /// never see the out value. The count is taken from the response, not from the length of
        /// the returned list.
        /// </summary>
        public List<Common.wsPriceBookAPI.PriceBook> PriceBookList(PriceBookSearchParam pSearchParam, out Int32 ActualRecordCount)//AMB_04 :Added ActualRecordCount 
        {
            try
            {
                var iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookList(pSearchParam, Auth_wsPriceBookAPI);

                // A null list throws even when the error flag is clear, and the exception carries
                // whatever ErrorMessage holds in that case.
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                {
                    ActualRecordCount = iBoPB.ActualRecordsCount;
                    return iBoPB.BusinessObjectList.ToList();
                }
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //WLP_11 ; added for price book reference data list
        public List<ReferenceData> SearchViewLookUpList()
        {
            try
            {
                // Fetches the reference data for the search screen in one call, covering two
                // reference types.
                return Common.Common.ReferenceDataSelectFromAPI((int)Enumerators.ReferenceTypes.PriceBook, (int)Enumerators.ReferenceTypes.IncludeInPriceBook);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public List<ReferenceData> SetupViewLookUpList()
        {
            try
            {
                // Loads all seven reference types the setup screen needs in a single request,
                // rather than one request per type.
                return Common.Common.ReferenceDataSelectFromAPI((int)Enumerators.ReferenceTypes.Network, (int)Enumerators.ReferenceTypes.AccountStatus, (int)Enumerators.ReferenceTypes.IncludeInPriceBook, (int)Enumerators.ReferenceTypes.PriceBookProductType, (int)Enumerators.ReferenceTypes.PriceBookCopyOption, (int)Enumerators.ReferenceTypes.PriceBookCopyOptionType, (int)Enumerators.ReferenceTypes.PriceBook);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public List<ReferenceData> HistoryViewLookUpList()
        {
            try
            {
                // Only the price book transaction type is needed for the history view.
                return Common.Common.ReferenceDataSelectFromAPI((int)Enumerators.ReferenceTypes.PriceBookTransaction);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //WLP_20; commission structure and calling from view to API
        public List<PriceBookCommissionStructure> NetworkProductCategoryCommissionElementList(NetworkProductCategoryCommissionElementSearchParam pSearchParam)
        {
            try
            {
                // Same unwrap rule as the other fetches: an error flag or a null list raises the
                // service's message.
                BusinessObjectOutOfPriceBookCommissionStructure iBoPB = Common.Common.oWsPriceBookServiceAPI.NetworkProductCategoryCommissionElementList(pSearchParam, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.ToList();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //WLP_6; added for price book save
        public Common.wsPriceBookAPI.PriceBook PriceBookSave(Common.wsPriceBookAPI.PriceBook pPriceBook)
        {
            try
            {
                BusinessObjectOutOfPriceBook iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookSave(pPriceBook, Auth_wsPriceBookAPI);
                // Returns the price book echoed back by the service after saving, or null when the
                // list is empty.
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.FirstOrDefault();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public Common.wsPriceBookAPI.PriceBook PriceBookSelect(PriceBookSelectParam pSelectParam)
        {
            try
            {
                // Returns the first match; an empty list yields null rather than an exception.
                BusinessObjectOutOfPriceBook iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookSelect(pSelectParam, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.FirstOrDefault();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        // added for fetch
        public List<PriceBookCommission> PriceBookCommissionList(PriceBookCommissionSearchParam pSearchParam)
        {
            try
            {
                // Decompression is switched on only for this call. The finally block then copies
                // the setting from the general client, even when the call throws.
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;
                var iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookCommissionList(pSearchParam, Auth_wsPriceBookAPI);

                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.ToList();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // Resets to the other client's setting, not to whatever value this client held
                // before the call.
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }
        }

        // WLP- 13 ;call save function
        public bool PriceBookCommissionDefaultCalculate(PriceBookCommissionDefaultValueCalculateParam pPriceBook)
        {
            try
            {
                // FirstOrDefault on a bool list gives false when the list is empty, so an empty
                // success reads as false.
                BusinessObjectOutOfBoolean iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookCommissionDefaultValueCalculate(pPriceBook, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.FirstOrDefault();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //WLP- 17
        public bool CopyPriceBookCommission(CopyPriceBookCommissionParam pCopyPriceBookCommissionParam)
        {
            try
            {
                // Returns the service's flag; an empty list gives false.
                BusinessObjectOutOfBoolean iBoPB = Common.Common.oWsPriceBookServiceAPI.CopyPriceBookCommission(pCopyPriceBookCommissionParam, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.FirstOrDefault();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //WLP- 17
        public Int32 CopyPriceBookExistingCommission(CopyPriceBookCommissionParam pCopyPriceBookCommissionParam)
        {
            try
            {
                // For an Int32 list, an empty response gives 0 rather than an exception.
                BusinessObjectOutOfInt32 iBoPB = Common.Common.oWsPriceBookServiceAPI.CopyPriceBookExistingCommission(pCopyPriceBookCommissionParam, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.FirstOrDefault();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        // added for commission
        public List<ReferenceData> PriceBookCommissionViewLookUpList()
        {
            try
            {
                // The commission screen needs network, account status and product type reference
                // data.
                return Common.Common.ReferenceDataSelectFromAPI((int)Enumerators.ReferenceTypes.Network,
                    (int)Enumerators.ReferenceTypes.AccountStatus,
                    (int)Enumerators.ReferenceTypes.PriceBookProductType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        // added - import export
        public byte[] ImportExportTemplateSelect(Int32 pTemplateID)
        {
            try
            {
                // Looks up a template by ID and returns its raw bytes.
                var iBo = Common.Common.oWsUtilityAPI.ImportExportTemplatesSelect(
                    new ImportExportTemplates() { ObjectID = pTemplateID }, Auth_wsUtilityAPI);
                // Null is returned on an error flag, a null or empty list, or a null first
                // item.
                if (!iBo.IsError && iBo.BusinessObjectList != null && iBo.BusinessObjectList.Any() && iBo.BusinessObjectList[0] != null)
                    return iBo.BusinessObjectList[0].Template;
                // Null is the only signal to the caller that no template came back.
                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public List<PriceBookCommission> PriceBookCommissionSave(List<PriceBookCommission> pPriceBookCommissionList)
        {
            try
            {
                // Decompression stays on for the save call and is reset in the finally block.
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;

                StringBuilder strdata = new StringBuilder();
                string data = String.Empty;
                // A concurrent bag is used because the parallel loop below adds lines from several
                // threads at once.
                System.Collections.Concurrent.ConcurrentBag<string> stringBag = new System.Collections.Concurrent.ConcurrentBag<string>();

                // A null list makes Parallel.ForEach throw ArgumentNullException before any
                // service call, and the catch block rethrows it.
                System.Threading.Tasks.Parallel.ForEach(pPriceBookCommissionList, pc =>
                {
                    // Builds one pipe-separated line per row. For example, product 5, handset 7,
                    // owner 2, value 12.5, user 9, state S, no price book and category 3 gives
                    // "5|7|2|12.5|9|S|0|3" followed by a newline. A missing price book is written
                    // as 0.
                    string PriceBookCommissionString =

                      pc.ProductID + "|" +
                      pc.HandsetProductID + "|" +
                      pc.OwnerID + "|" +
                      pc.CommissionValue + "|" +
                      pc.CreatedUserID + "|" +
                      pc.ObjectState + "|" +
                      (pc.PriceBook == null ? 0 : pc.PriceBook.ID) + "|" +
                      pc.ProductCategoryID + Environment.NewLine;
                    stringBag.Add(PriceBookCommissionString);
                });
                while (stringBag.TryTake(out data)) strdata.Append(data);

                // Compress returns null if serialising fails, so the service can be sent null
                // bytes.
                var iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookCommissionSaveWithCompression((pPriceBookCommissionList != null ? Compress(strdata.ToString()) : null), Auth_wsPriceBookAPI);

                // On success the method returns null, not the saved rows, so callers get no data
                // back.
                if (iBoPB.IsError)
                    throw new Exception(iBoPB.ErrorMessage);
                else
                    return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }
        }

        // added for fetch
        public List<PriceBookActivity> PriceBookHistoryList(PriceBookHistorySearchParam pSearchParam)
        {
            try
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;
                // History fetches use the same decompression switch and the same null-list and
                // error rule.
                var iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookHistoryList(pSearchParam, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.ToList();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }
        }

        // WLP-12; added - for price book products
        public List<PriceBookCommission> PriceBookProductList(PriceBookProductSearchParam pSearchParam)
        {
            try
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;
                // Product lists are returned as commission rows, with decompression enabled for
                // the call.
                var iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookProductList(pSearchParam, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.ToList();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }

        }

        //IR-18; added - for handset tariff mix search
        public List<PriceBookCommission> PriceBookHandsetTariffCombinationList(PriceBookProductSearchParam pSearchParam)
        {
            try
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;
                // Takes the same search parameter type as the product list, but calls the handset
                // and tariff combination operation.
                var iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookHandsetTariffCombinationList(pSearchParam, Auth_wsPriceBookAPI);
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList.ToList();
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }
        }

        //IR-18; added - for handset tariff mix search
        public PriceBookHandsetTariff PriceBookHandsetTariffList(PriceBookHandsetTariffSearchParam pSearchParam)
        {
            try
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;
                var iBoPB = Common.Common.oWsPriceBookServiceAPI.PriceBookHandsetTariffList(pSearchParam, Auth_wsPriceBookAPI);

                // Takes the first element directly. An empty list throws
                // ArgumentOutOfRangeException, which the catch block rethrows.
                if (!iBoPB.IsError && iBoPB.BusinessObjectList != null)
                    return iBoPB.BusinessObjectList[0];
                else
                    throw new Exception(iBoPB.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // Resets the decompression setting even when the index above throws.
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }
        }

        //Will return PriceBook Commission Copy Option Reference Data
        public List<ReferenceData> PriceBookCopyOptionsLookUpList()
        {
            try
            {
                // Only the price book and copy option reference types are fetched for the copy
                // dialog.
                return Common.Common.ReferenceDataSelectFromAPI((int)Enumerators.ReferenceTypes.PriceBook,
                                                                (int)Enumerators.ReferenceTypes.PriceBookCopyOption);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves commissions read from an import file. The failure is handed back rather than
        /// thrown, because the import runs the save as a task and rethrows its result; null means
        /// saved.
        /// </summary>
        public Exception SaveImportedPriceBookCommissionInDb(List<PriceBookCommission> pPriceBookCommissionList)
        {
            try
            {
                // The save's return value is ignored because it is null on success.
                PriceBookCommissionSave(pPriceBookCommissionList);
                return null;
            }
            catch (Exception ex)
            {
                // Any failure, including one from the service's error flag, is returned as the
                // exception object.
                return ex;
            }
        }

        //WLP_6; added - compress the data to be passed
        public static Byte[] Compress(string pDealerPriceBookCategoryData)
        {
            // The string is first serialised with BinaryFormatter and then deflated. The payload
            // is therefore a deflated BinaryFormatter stream, not deflated plain text, and the
            // receiver has to reverse both steps.
            System.Runtime.Serialization.Formatters.Binary.BinaryFormatter objBF = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
            MemoryStream ObjectStream = new MemoryStream();
            try
            {
                objBF.Serialize(ObjectStream, pDealerPriceBookCategoryData);
                byte[] ByteSerializedData = ObjectStream.ToArray();
                MemoryStream objMem = new MemoryStream();

                // The deflate stream writes its compressed output into objMem.
                System.IO.Compression.DeflateStream objDef = new System.IO.Compression.DeflateStream(objMem, System.IO.Compression.CompressionMode.Compress);
                objDef.Write(ByteSerializedData, 0, ByteSerializedData.Length);
                objDef.Flush();
                // Closing writes the final compressed block. Reading objMem before this would give
                // truncated data; ToArray still works on a closed MemoryStream.
                objDef.Close();
                return objMem.ToArray();
            }
            catch (Exception)
            {
                // Any serialisation or compression error is swallowed, and null is returned
                // instead of bytes.
                return null;
            }
        }
    }
}
