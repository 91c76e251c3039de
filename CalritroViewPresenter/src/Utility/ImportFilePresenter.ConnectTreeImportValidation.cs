/*
 * Three validation helpers check a B2B connect-tree import held in a DataTable, and a fourth
 * helper escapes values for filters. The first helper finds Handset, SimCard and PhoneNumber
 * values that appear more than once in the import. The second checks each imported handset and SIM
 * serial against the connection table. The third reports whether any imported tariff differs from
 * the tariff on its matching connection. The two string-returning helpers return an empty string
 * when nothing is found; otherwise they return translated headings, each followed by its offending
 * values, with a blank line between sections.
 */
using System;
using System.Data;
using System.Linq;
using Calritro.View.Common;

namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        #region "  Validate Functions  "

        /// <summary>
        /// Returns an empty string when dtImport is null or has no rows. For example, Handset
        /// values "A", "A", "B" and "" group into "A" with a count of 2 and "B" with a count of 1,
        /// so only "• A" is reported and the blank cell is ignored.
        /// </summary>
        private string ValidateB2BConnectTreeImportDuplicates(System.Data.DataTable dtImport)
        {
            string strHandsetValiError = string.Empty;
            string strSimValiError = string.Empty;
            string strPhoneNumValiError = string.Empty;
            string strValidationErrors = string.Empty;

            try
            {
                if (dtImport != null && dtImport.Rows.Count > 0)
                {


                    // ToString on a DBNull cell gives an empty string, so null cells are skipped
                    // along with blank ones. Grouping uses the untrimmed text, so "A1" and "A1 "
                    // count as different values.
                    var distinctHandsets = from x in dtImport.AsEnumerable()
                                           where x["Handset"].ToString().Trim() != string.Empty
                                           group x by x["Handset"].ToString()
                                               into g
                                               let count = g.Count()
                                               where count > 1
                                               select new { value = g.Key, count };

                    foreach (var item in distinctHandsets)
                    {
                        // The first duplicate starts the bullet list, and each later one is added
                        // on a new line with its own bullet.
                        if (string.IsNullOrEmpty(strHandsetValiError)) strHandsetValiError = "• " + item.value;
                        else strHandsetValiError = strHandsetValiError + "\n• " + item.value;
                    }

                    // SimCard duplicates are found the same way as handset duplicates.
                    var distinctSims = from x in dtImport.AsEnumerable()
                                       where x["SimCard"].ToString().Trim() != string.Empty
                                       group x by x["SimCard"].ToString()
                                           into g
                                           let count = g.Count()
                                           where count > 1
                                           select new { value = g.Key, count };

                    foreach (var item in distinctSims)
                    {
                        if (string.IsNullOrEmpty(strSimValiError)) strSimValiError = "• " + item.value;
                        else strSimValiError = strSimValiError + "\n• " + item.value;
                    }

                    // PhoneNumber duplicates use the same grouping rule.
                    var distinctPhoneNumbers = from x in dtImport.AsEnumerable()
                                               where x["PhoneNumber"].ToString().Trim() != string.Empty
                                               group x by x["PhoneNumber"].ToString()
                                        into g
                                        let count = g.Count()
                                        where count > 1
                                                   select new { value = g.Key, count };

                    foreach (var item in distinctPhoneNumbers)
                    {
                        if (string.IsNullOrEmpty(strPhoneNumValiError)) strPhoneNumValiError = "• " + item.value;
                        else strPhoneNumValiError = strPhoneNumValiError + "\n• " + item.value;
                    }

                    // Sections are built in a fixed order: handsets, then SIMs, then phone
                    // numbers. A blank line is put before a section only when an earlier section
                    // is already present.
                    if (!string.IsNullOrEmpty(strHandsetValiError))
                    {
                        strValidationErrors = mCommon.TranslateText("Duplicate handsets found. Import terminated.");
                        strValidationErrors = strValidationErrors + "\n" + strHandsetValiError;
                    }
                    if (!string.IsNullOrEmpty(strSimValiError))
                    {
                        if (!string.IsNullOrEmpty(strValidationErrors)) strValidationErrors = strValidationErrors + "\n\n" + mCommon.TranslateText("Duplicate SIMs found. Import terminated.");
                        else strValidationErrors = mCommon.TranslateText("Duplicate SIMs found. Import terminated.");
                        strValidationErrors = strValidationErrors + "\n" + strSimValiError;
                    }
                    if (!string.IsNullOrEmpty(strPhoneNumValiError))
                    {
                        if (!string.IsNullOrEmpty(strValidationErrors)) strValidationErrors = strValidationErrors + "\n\n" + mCommon.TranslateText("Duplicate phone numbers found. Import terminated.");
                        else strValidationErrors = mCommon.TranslateText("Duplicate phone numbers found. Import terminated.");
                        strValidationErrors = strValidationErrors + "\n" + strPhoneNumValiError;
                    }
                }
                return strValidationErrors;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// A serial is reported as unavailable when dtConnection has no row with that SerialNumber
        /// where bActive is 0 and DeviceSucceed is 1. Returns an empty string when dtImport is null
        /// or empty, or when every listed serial has such a row.
        /// </summary>
        private string ValidateB2BConnectTreeImportComponents(DataTable dtImport, DataTable dtConnection, DataTable dtConnectionComponent)
        {
            string strValidationErrors = string.Empty;
            string strHandsetValiError = string.Empty;
            string strSimValiError = string.Empty;
            try
            {
                if (dtImport != null && dtImport.Rows.Count > 0)
                {
                    var resultHandsets = from c in dtConnection.AsEnumerable()
                                         join cc in dtConnectionComponent.AsEnumerable()
                                             on c.Field<int>("ConnectionID") equals cc.Field<int>("ConnectionID")
                                         where c.Field<bool>("bActive") == false
                                         where cc.Field<int>("ProductTypeID") == 1
                                         select cc;

                    // Field<string> gives null for a DBNull cell, so both null and empty cells
                    // are dropped before the Select call below.
                    var handsetList = from ih in dtImport.AsEnumerable()
                                      where !string.IsNullOrEmpty(ih.Field<string>("Handset"))
                                      select ih;

                    // These checks run whenever the import lists at least one handset.
                    if (handsetList.ToList().Count > 0)
                    {

                        handsetList.ToList().ForEach(item =>
                        {
                            // The serial is escaped before it goes inside the quoted filter
                            // literal, so a value such as AB'12 becomes 'AB''12' and does not end
                            // the string early. The numbers 0 and 1 are joined into the filter as
                            // plain text.
                            DataRow[] dr = dtConnection.Select("SerialNumber='" + EscapeFilterValue(item.Field<string>("Handset")) + "' and bActive = " + 0 + " and DeviceSucceed = " + 1 + "");
                            if (dr.Length == 0)
                            {
                                // After the first handset, the others are added with a comma on
                                // the same bullet line. SIMs are listed differently, each on its
                                // own bullet line.
                                if (string.IsNullOrEmpty(strHandsetValiError)) strHandsetValiError = "• " + item.Field<string>("Handset");
                                else strHandsetValiError = strHandsetValiError + ", " + item.Field<string>("Handset");
                            }
                        });
                    }

                    var resultSims = from s in dtConnection.AsEnumerable()
                                     join cs in dtConnectionComponent.AsEnumerable()
                                         on s.Field<int>("ConnectionID") equals cs.Field<int>("ConnectionID")
                                     where s.Field<bool>("bActive") == false
                                     where cs.Field<int>("ProductTypeID") == 5
                                     select cs;

                    var simCardList = from isim in dtImport.AsEnumerable()
                                      where !string.IsNullOrEmpty(isim.Field<string>("SimCard"))
                                      select isim;

                    // As with handsets, SIMs are checked whenever the import lists at least one.
                    if (simCardList.ToList().Count > 0)
                    {
                        simCardList.ToList().ForEach(item =>
                        {
                            // SIM serials use the same availability filter as handsets.
                            DataRow[] dr = dtConnection.Select("SerialNumber='" + EscapeFilterValue(item.Field<string>("SimCard")) + "' and bActive = " + 0 + " and DeviceSucceed = " + 1 + "");
                            if (dr.Length == 0)
                            {
                                if (string.IsNullOrEmpty(strSimValiError)) strSimValiError = "• " + item.Field<string>("SimCard");
                                else strSimValiError = strSimValiError + "\n• " + item.Field<string>("SimCard");
                            }
                        });
                    }
                    // The handset section always comes first, and the SIM section is added after a
                    // blank line only when handsets were reported.
                    if (!string.IsNullOrEmpty(strHandsetValiError))
                    {
                        strValidationErrors = mCommon.TranslateText("Unavailable Handsets found :");
                        strValidationErrors = strValidationErrors + "\n" + strHandsetValiError;
                    }
                    if (!string.IsNullOrEmpty(strSimValiError))
                    {
                        if (!string.IsNullOrEmpty(strValidationErrors))
                            strValidationErrors = strValidationErrors + "\n\n" + mCommon.TranslateText("Unavailable Sim Cards found :");
                        else strValidationErrors = mCommon.TranslateText("Unavailable Sim Cards found :");
                        strValidationErrors = strValidationErrors + "\n" + strSimValiError;
                    }
                }
                return strValidationErrors;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Returns true as soon as one import row with a tariff has a matching connection whose
        /// tariff differs. A match needs the same ConnectionID, bActive 0 and IsSucceed 1. For
        /// example, an import row with ConnectionID 7 and tariff "T1" matches a connection 7 whose
        /// TariffNameWithProductCode is "T2", so the method returns true.
        /// </summary>
        private bool ValidateB2BConnectTreeImportDespatchedComponents(DataTable dtImport, DataTable dtConnection)
        {
            bool bTariffChanged = false;
            try
            {
                if (dtImport != null && dtImport.Rows.Count > 0)
                {
                    var resultConnectionlist = from c in dtConnection.AsEnumerable()
                                               where c.Field<bool>("bActive") == false
                                               where c.Field<bool>("IsSucceed") == true
                                               select c;

                    // For a DBNull cell, Field<string> gives null, and null is not equal to "", so
                    // such rows stay in the list.
                    var tariffList = from ih in dtImport.AsEnumerable()
                                     where ih.Field<string>("Tariff") != ""
                                     select ih;

                    // The loop runs only when there is at least one inactive, succeeded connection
                    // and at least one tariff row. Otherwise the method returns false without
                    // filtering.
                    if (resultConnectionlist.ToList().Count > 0 && tariffList.ToList().Count > 0)
                    {
                        foreach (DataRow dr in tariffList)
                        {
                            // The ConnectionID is joined into the filter unquoted, as a number.
                            // The import tariff is trimmed and escaped before it is compared with
                            // TariffNameWithProductCode.
                            DataRow[] connectionRow = dtConnection.Select("bActive=0 and IsSucceed=1 and ConnectionID=" + dr["ConnectionID"] + " and TariffNameWithProductCode<>'" + EscapeFilterValue(dr["Tariff"].ToString().Trim()) + "'");
                            if (connectionRow.Length > 0)
                            {
                                bTariffChanged = true;
                                // One differing tariff is enough for a true result, so the
                                // remaining rows are not checked.
                                break;
                            }
                        }
                    }
                }
                return bTariffChanged;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Doubles each single quote so the value can sit inside a quoted DataTable.Select literal,
        /// as in AB'12 becoming AB''12. A null value is passed through as null.
        /// </summary>
        private static string EscapeFilterValue(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        #endregion
    }
}
