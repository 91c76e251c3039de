/*
 * Checks the lists in one import template for repeated manufacturer, department and category names
 * and repeated product codes and names, and turns any repeats into a single readable message. Each
 * list is grouped by its key with LINQ, and the key of every group with more than one item is
 * joined with commas into one string per kind. These strings are then put together in a fixed
 * order under headings that pass through mCommon.TranslateText. An empty result means nothing
 * repeated. The method reads only the template and keeps no state between calls.
 */
namespace Calritro.View.Presenter.Utility
{
    using Calritro.View.Common;
    using Calritro.View.Common.wsStockAPI;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;

    public partial class ImportFilePresenter
    {
        #region Private Method :
        /// <summary>
        /// Returns an empty string when the template is null, when every list is null or empty, or
        /// when no key repeats; otherwise it returns the whole message. Example: manufacturer names
        /// A, B, A, C, B, A group into A(3), B(2) and C(1), which gives "A, B" and a message made
        /// of the translated manufacturer heading, a newline, a tab, a space and "A, B".
        /// </summary>
        private string ValidateForProductImportDuplicates(ProductTemplate pProductTemplate)
        {
            // Holds the final message; later sections test it to decide whether they need a
            // blank-line separator first.
            string lsDuplicationFound = string.Empty;

            // There is one comma-separated list per kind of key. Each stays empty unless that kind
            // has a repeat, and that emptiness alone decides whether its section appears in the
            // message.
            string lsDuplicateManufactorers = string.Empty;
            string lsDuplicateProDepartments = string.Empty;
            string lsDuplicateProCategories = string.Empty;
            string lsDuplicateProductCodes = string.Empty;
            string lsDuplicateProductNames = string.Empty;
            try
            {
                // A null template skips every check and leaves the result empty.
                if (pProductTemplate != null)
                {
                    #region "03 - Manufacturer : "
                    // The lists are arrays, so both null and Length are checked; an array with a
                    // single item yields no group of two and adds nothing.
                    if (pProductTemplate.ManufactureList != null && pProductTemplate.ManufactureList.Length > 0)
                    {
                        List<Manufacturer> loManufacturers = pProductTemplate.ManufactureList.ToList();
                        // GroupBy keeps groups in the order their keys first appear, so the joined
                        // list follows first occurrence in the input. Repeated null or empty names
                        // form a group of their own as well.
                        var lsResult1 = loManufacturers.GroupBy(x => x.Name).Select(g => new { g = g, count = g.Count() }).Where(c => c.count > 1).Select(c => new { c.g.Key, c.count });
                        foreach (var loResult in lsResult1)
                        {
                            // The first key is assigned directly so the list has no leading comma.
                            // Because the test is IsNullOrEmpty, an empty or null key taken first
                            // is overwritten by the next key, and if it is the only repeat the
                            // section is not shown at all.
                            if (string.IsNullOrEmpty(lsDuplicateManufactorers))
                            {
                                lsDuplicateManufactorers = loResult.Key;
                            }
                            else
                            {
                                lsDuplicateManufactorers = lsDuplicateManufactorers + ", " + loResult.Key;
                            }
                        }
                    }
                    #endregion
                    #region "05 - Product Department :"
                    if (pProductTemplate.ProductDepartmentList != null && pProductTemplate.ProductDepartmentList.Length > 0)
                    {
                        List<ProductDepartment> loProDepartments = pProductTemplate.ProductDepartmentList.ToList();
                        // Same grouping pattern, keyed on department Name.
                        var lsResult2 = loProDepartments.GroupBy(x => x.Name).Select(g => new { g = g, count = g.Count() }).Where(c => c.count > 1).Select(c => new { c.g.Key, c.count });
                        foreach (var loResult in lsResult2)
                        {
                            if (string.IsNullOrEmpty(lsDuplicateProDepartments))
                            {
                                lsDuplicateProDepartments = loResult.Key;
                            }
                            else
                            {
                                lsDuplicateProDepartments = lsDuplicateProDepartments + ", " + loResult.Key;
                            }
                        }
                    }
                    #endregion
                    #region "06 - Product Category :"
                    if (pProductTemplate.ProductCategoryList != null && pProductTemplate.ProductCategoryList.Length > 0)
                    {
                        List<ProductCategory> loProductCat = pProductTemplate.ProductCategoryList.ToList();
                        // Same grouping pattern, keyed on category Name.
                        var lsResult3 = loProductCat.GroupBy(x => x.Name).Select(g => new { g = g, count = g.Count() }).Where(c => c.count > 1).Select(c => new { c.g.Key, c.count });
                        foreach (var loResult in lsResult3)
                        {
                            if (string.IsNullOrEmpty(lsDuplicateProCategories))
                            {
                                lsDuplicateProCategories = loResult.Key;
                            }
                            else
                            {
                                lsDuplicateProCategories = lsDuplicateProCategories + ", " + loResult.Key;
                            }
                        }
                    }
                    #endregion
                    #region "08 - Product :"
                    if (pProductTemplate.ProductList != null && pProductTemplate.ProductList.Length > 0)
                    {
                        // Items of ProductList are themselves ProductTemplate objects; only their
                        // ProductCode and ProductName are compared, and lists held inside those
                        // items are not scanned.
                        List<ProductTemplate> loProducts = pProductTemplate.ProductList.ToList();
                        #region Duplicate Product code :
                        // Grouping uses exact, case-sensitive string equality, so "ABC" and
                        // "abc" are not counted as duplicates.
                        var lsResult4 = loProducts.GroupBy(x => x.ProductCode).Select(g => new { g = g, count = g.Count() }).Where(c => c.count > 1).Select(c => new { c.g.Key, c.count });
                        foreach (var loResult in lsResult4)
                        {
                            if (string.IsNullOrEmpty(lsDuplicateProductCodes))
                            {
                                lsDuplicateProductCodes = loResult.Key;
                            }
                            else
                            {
                                lsDuplicateProductCodes = lsDuplicateProductCodes + ", " + loResult.Key;
                            }
                        }
                        #endregion
                        #region Duplicate Product name :
                        // Names are checked separately from codes over the same list, so rows that
                        // share both code and name show up in both lists.
                        var lsResult5 = loProducts.GroupBy(x => x.ProductName).Select(g => new { g = g, count = g.Count() }).Where(c => c.count > 1).Select(c => new { c.g.Key, c.count });
                        foreach (var loResult in lsResult5)
                        {
                            if (string.IsNullOrEmpty(lsDuplicateProductNames))
                            {
                                lsDuplicateProductNames = loResult.Key;
                            }
                            else
                            {
                                lsDuplicateProductNames = lsDuplicateProductNames + ", " + loResult.Key;
                            }
                        }
                        #endregion
                    }
                    #endregion

                    // Sections are appended in a fixed order: manufacturers, departments,
                    // categories, product codes, then product names. Each key list goes on its own
                    // line after a newline, a tab and a space.
                    if (!string.IsNullOrEmpty(lsDuplicateManufactorers))
                    {
                        #region Duplicate in Manufacturer
                        lsDuplicationFound = mCommon.TranslateText("Duplications found in Manufacturers :", string.Empty);
                        lsDuplicationFound = lsDuplicationFound + "\n\t " + lsDuplicateManufactorers;
                        #endregion
                    }
                    if (!string.IsNullOrEmpty(lsDuplicateProDepartments))
                    {
                        #region Duplicate in Product Department
                        // Only a section that follows earlier text gets the blank-line separator,
                        // so the message never starts with blank lines.
                        if (!string.IsNullOrEmpty(lsDuplicationFound))
                        {
                            lsDuplicationFound = lsDuplicationFound + "\n\n " + mCommon.TranslateText("Duplications found in Product Departments :", string.Empty);
                        }
                        else
                        {
                            lsDuplicationFound = mCommon.TranslateText("Duplications found in Product Departments :", string.Empty);
                        }

                        lsDuplicationFound = lsDuplicationFound + "\n\t " + lsDuplicateProDepartments;
                        #endregion
                    }
                    if (!string.IsNullOrEmpty(lsDuplicateProCategories))
                    {
                        #region Duplicate in Product Category
                        if (!string.IsNullOrEmpty(lsDuplicationFound))
                        {
                            lsDuplicationFound = lsDuplicationFound + "\n\n " + mCommon.TranslateText("Duplications found in Product Categories :", string.Empty);
                        }
                        else
                        {
                            lsDuplicationFound = mCommon.TranslateText("Duplications found in Product Categories :", string.Empty);
                        }

                        lsDuplicationFound = lsDuplicationFound + "\n\t " + lsDuplicateProCategories;
                        #endregion
                    }
                    if (!string.IsNullOrEmpty(lsDuplicateProductCodes))
                    {
                        #region Duplicate in Product
                        if (!string.IsNullOrEmpty(lsDuplicationFound))
                        {
                            // Product codes sit under a shared product heading followed by a
                            // Product Code subheading.
                            lsDuplicationFound = lsDuplicationFound + "\n\n " + mCommon.TranslateText("Duplications found in Product", string.Empty) + " : \n" + mCommon.TranslateText("Product Code", string.Empty) + ":";
                        }
                        else
                        {
                            lsDuplicationFound = mCommon.TranslateText("Duplications found in Product", string.Empty) + " : \n" + mCommon.TranslateText("Product Code", string.Empty) + ":";
                        }

                        lsDuplicationFound = lsDuplicationFound + "\n\t " + lsDuplicateProductCodes;
                        #endregion
                    }
                    if (!string.IsNullOrEmpty(lsDuplicateProductNames))
                    {
                        #region Duplicate in Product
                        // When codes were already listed, names add only a Product Name subheading
                        // under the same product heading. Otherwise the full product heading is
                        // written, with a separator only if earlier sections exist.
                        if (!string.IsNullOrEmpty(lsDuplicationFound) && !string.IsNullOrEmpty(lsDuplicateProductCodes))
                        {
                            lsDuplicationFound = lsDuplicationFound + "\n\n " + mCommon.TranslateText("Product Name", string.Empty) + ":";
                        }
                        else if (!string.IsNullOrEmpty(lsDuplicationFound))
                        {
                            lsDuplicationFound = lsDuplicationFound + "\n\n " + mCommon.TranslateText("Duplications found in Product", string.Empty) + " : \n" + mCommon.TranslateText("Product Name", string.Empty) + ":";
                        }
                        else
                        {
                            lsDuplicationFound = mCommon.TranslateText("Duplications found in Product", string.Empty) + " : \n" + mCommon.TranslateText("Product Name", string.Empty) + ":";
                        }

                        lsDuplicationFound = lsDuplicationFound + "\n\t " + lsDuplicateProductNames;
                        #endregion
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            // An empty value here means no duplicates were found in any checked list.
            return lsDuplicationFound;
        }
        #endregion
    }
}
