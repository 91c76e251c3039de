using System;
using System.Drawing;
using System.IO;

namespace BelraTix
{
    /// <summary>
    /// Enumerator defining the types of file formats that could be used
    /// </summary>
    public enum ChartFileFormats
    {
        Jpeg,
        Gif,
        Png,
        Bmp
    }

    
    //-----------------------------------------------------------------------------------------------
    /// <summary>
    /// Charts Class, contains most functions needed to create charts using the System.Drawing class. 
    /// All functions return string path as result of an image file that is written to the server for reading
    /// i.e. Drawing a chart with bar which has a single line in it.
    /// </summary>
    public class Charts
    {
        private string mPhysicalPath;
        private string mLogicalPath;
        private string mCurrencySymbol;
        private string mChartFolder;

        #region PROPERTIES
        /// <summary>
        /// Gets the Chart drawings physical path
        /// </summary>
        public string PhysicalPath
        {
            get { return mPhysicalPath; }
        }

        /// <summary>
        /// Gets the Chart drawings logical path
        /// </summary>
        public string LogicalPath
        {
            get { return mLogicalPath; }
        }
       
        /// <summary>
        /// Gets/Sets the currency that will be display in the charts
        /// </summary>
        public string CurrencySymbol
        {
            get { return mCurrencySymbol; }
            set 
            {
                mCurrencySymbol = value; 
            }
        }

        /// <summary>
        /// Gets the Chart Folder in wich is images will reside
        /// </summary>
        public string ChartFolder
        {
            get { return mChartFolder; }
        }
        #endregion

        #region CONSTRUCTORS
        /// <summary>
        /// Class Constructor for Charts, overloaded to only have a physical path
        /// </summary>
        /// <param name="strPhysicalPath">String Pyhysical Path for the Charts</param>
        public Charts(string strPhysicalPath)
        {
            mPhysicalPath = strPhysicalPath;
            mChartFolder = "ChartsTemp";
             
        }

        /// <summary>
        /// Class Constructor for Charts, overloaded to only have a physical or logical path
        /// </summary>
        /// <param name="strPhysicalPath">String Pyhysical Path for the Charts</param>
        /// <param name="strLogicalPath">String Logical Path for the Charts</param>
        public Charts(string strPhysicalPath, string strLogicalPath)
        {
            mPhysicalPath = strPhysicalPath;
            mLogicalPath = strLogicalPath;
            mChartFolder = "ChartsTemp";
        }

        /// <summary>
        /// Class Constructor for Charts, overloaded to have a physical and logical path 
        ///     and a chart currency symbol
        /// </summary>
        /// <param name="strPhysicalPath">String Pyhysical Path for the Charts</param>
        /// <param name="strLogicalPath">String Logical Path for the charts</param>
        /// <param name="strCurrencySymbol">Currency symbol displayed in the charts</param>
        public Charts(string strPhysicalPath, string strLogicalPath, string strCurrencySymbol)
        {
            mPhysicalPath = strPhysicalPath;
            mLogicalPath = strLogicalPath;
            mCurrencySymbol = strCurrencySymbol;
            mChartFolder = "ChartsTemp";
        }
        #endregion

        #region DESTRUCTORS
        /// <summary>
        /// Class Destructor for Charts Class
        /// </summary>
        ~Charts()
        {
            //MAKE SURE EVERYTHING IS CLEARED
            mPhysicalPath = "";
            mLogicalPath = "";
            mCurrencySymbol = "";
        }
        #endregion

        #region UTILITY FUNCTIONS
        /// <summary>
        /// Any value outside the four formats falls back to BMP.
        /// </summary>
        private System.Drawing.Imaging.ImageFormat GetImageFormat(ChartFileFormats cffFormat)
        {
            try
            {
                switch (cffFormat)
                {
                    case ChartFileFormats.Jpeg:
                        return System.Drawing.Imaging.ImageFormat.Jpeg;
                    case ChartFileFormats.Gif:
                        return System.Drawing.Imaging.ImageFormat.Gif;
                    case ChartFileFormats.Png:
                        return System.Drawing.Imaging.ImageFormat.Png;
                    case ChartFileFormats.Bmp:
                        return System.Drawing.Imaging.ImageFormat.Bmp;
                    default:
                        return System.Drawing.Imaging.ImageFormat.Bmp;
                }
            }
            catch(Exception Ex)
            {
                throw Ex;
            }
        }

        /// <summary>
        /// Function that checks for images created over 5 minutes ago and deletes them to preserve disk space
        /// </summary>
        public void CleanTempHolder(System.Drawing.Imaging.ImageFormat ifImageFormat)
        {
            try
            {
                //GET IMAGE FILES
                DirectoryInfo dirHolderFiles;
                FileInfo[] arrFilesInfo;
                FileInfo oSingleFile;
                
                TimeSpan spnRemove;

                dirHolderFiles = new DirectoryInfo(mPhysicalPath + @"\" + mChartFolder + @"\");
                // The file mask is built from the format's ToString name. For example, JPEG gives
                // "*.Jpeg", which is the same extension that the chart methods write.
                arrFilesInfo = dirHolderFiles.GetFiles("*." + ifImageFormat.ToString());

                // 5 minutes: days 0, hours 0, minutes 5.
                spnRemove = new TimeSpan(0, 0, 5, 0, 0); 

                foreach (FileInfo oSingleFile_loopVariable in arrFilesInfo)
                {
                    oSingleFile = oSingleFile_loopVariable;
                    if (oSingleFile.LastWriteTime < System.DateTime.Now.Subtract(spnRemove))
                    {
                        // The existence check skips files that were already removed between
                        // listing and deleting.
                        if (System.IO.File.Exists(oSingleFile.FullName)) oSingleFile.Delete();
                    }
                }

            }
            catch (Exception Ex)
            {
                throw Ex;
            }
        }

        #endregion

        #region PUBLIC FUNCTIONS



        /// <summary>
        /// Creates a Bar which represents 100% but broken into percentage of two values
        ///    i.e. Bar shows 50% and 50% with labels on top and bottom to explain the percentages
        ///    i.e. Bar shows 10% and 90% with labels on top and bottom to explain the percentages
        /// </summary>
        /// <param name="strSeries1_Caption">Label of the first series</param>
        /// <param name="decSeries1_Value">Value of the first series</param>
        /// <param name="cSeries1Color">Left bar color</param>
        /// <param name="strSeries2_Caption">Label of the 2nd series</param>
        /// <param name="decSeries2_Value">Value of the 2nd series</param>
        /// <param name="cSeries2Color">Right bar color</param>
        /// <param name="cLabelColor">Label color</param>
        /// <param name="intWidth">old chart width</param>
        /// <param name="intHeight">old chart heigth</param>
        /// <param name="cffFormat">Format of old chart file</param>
        public string DrawBar_SingleLinePercentage(string strSeries1_Caption, decimal decSeries1_Value, Color cSeries1Color, string strSeries2_Caption, decimal decSeries2_Value, Color cSeries2Color, Color cLabelColor, int intWidth, int intHeight, ChartFileFormats cffFormat)
        {
            System.Drawing.Bitmap bmpImage = new System.Drawing.Bitmap(intWidth, intHeight);
            System.Drawing.Graphics gphImage = System.Drawing.Graphics.FromImage(bmpImage);

            try
            {
                //GET TYPES OF IMAGE FORMATS
                System.Drawing.Imaging.ImageFormat ifFormat = GetImageFormat(cffFormat);

                //CREATE THE FILE FOR CHARTS TO BE OUTPUTED
                string strPath= System.DateTime.Now.Ticks.ToString() + "." + ifFormat.ToString();
                // A GUID followed by ticks keeps names unique across requests. The extension is
                // the format name.
                strPath = System.Guid.NewGuid().ToString() + strPath;

                
                //CREATE FONT USED WITHIN CHART
                System.Drawing.Font fntDefFont = new System.Drawing.Font("Verdana", 10, System.Drawing.FontStyle.Bold);
                System.Drawing.StringFormat drfDefFormat = new System.Drawing.StringFormat();
                drfDefFormat.Alignment = System.Drawing.StringAlignment.Center;
                drfDefFormat.LineAlignment = System.Drawing.StringAlignment.Center;

                System.Drawing.StringFormat drfDefFormatNear = new System.Drawing.StringFormat();
                drfDefFormatNear.Alignment = System.Drawing.StringAlignment.Near;
                drfDefFormatNear.LineAlignment = System.Drawing.StringAlignment.Near;

                System.Drawing.StringFormat drfDefFormatFar = new System.Drawing.StringFormat();
                drfDefFormatFar.Alignment = System.Drawing.StringAlignment.Far;
                drfDefFormatFar.LineAlignment = System.Drawing.StringAlignment.Far;

                decimal decDrawSeries1_Value = 0;
                decimal decDrawSeries2_Value = 0;
                float fltWidth1 = 0;
                float fltHeight1 = 0;
                float fltWith2 = 0;
                float fltHeight2 = 0;
                string strDrawSeries1_Caption = "";
                string strDrawSeries2_Caption = "";


                //CHECK TH VALUES
                if (decSeries1_Value == 0 && decSeries2_Value == 0)
                {
                    decDrawSeries1_Value = 0;
                    decDrawSeries2_Value = 0;
                }
                else if (decSeries1_Value >= 0 && decSeries2_Value >= 0)
                {
                    decDrawSeries1_Value = decSeries1_Value / (decSeries1_Value + decSeries2_Value);
                    decDrawSeries2_Value = decSeries2_Value / (decSeries1_Value + decSeries2_Value);
                }
                else if (decSeries1_Value < 0 && decSeries2_Value >= 0)
                {
                    decDrawSeries1_Value = 0;
                    // The negative side counts as zero, so any positive other side takes the whole
                    // bar; a zero one stays 0. The case where both values are negative matches no
                    // branch and leaves both shares 0.
                    if (decSeries2_Value > 0)
                    {
                        decDrawSeries2_Value = 1;
                    }
                    else
                    {
                        decDrawSeries2_Value = decSeries2_Value / (decSeries1_Value + decSeries2_Value);
                    }
                }
                else if (decSeries1_Value >= 0 && decSeries2_Value < 0)
                {
                    if (decSeries1_Value > 0)
                    {
                        decDrawSeries1_Value = 1;
                    }
                    else
                    {
                        decDrawSeries1_Value = decSeries1_Value / (decSeries1_Value + decSeries2_Value);
                    }
                    decDrawSeries2_Value = 0;
                }

                // Shares become percentages to 2 places. For example, 1/3 becomes 33.33.
                decDrawSeries1_Value = System.Math.Round(decDrawSeries1_Value * 100, 2);
                decDrawSeries2_Value = System.Math.Round(decDrawSeries2_Value * 100, 2);

                if (decDrawSeries1_Value == 0 && decDrawSeries2_Value == 0) return "";

                //CREATE CANVAS
                gphImage.FillRectangle(new System.Drawing.SolidBrush(System.Drawing.Color.White), 0, 0, intWidth, intHeight);


                if (decDrawSeries1_Value != 0)
                {
                    // The width is in proportion to the share of the drawn total. For example,
                    // with 75 and 25 in a 200-wide bar it is 150 and 50.
                    fltWidth1 = (float)(float)System.Math.Round(System.Convert.ToDecimal(intWidth) * (decDrawSeries1_Value / (decDrawSeries1_Value + decDrawSeries2_Value)), 2);
                    fltHeight1 = intHeight;
                    strDrawSeries1_Caption = decDrawSeries1_Value.ToString("N0") + "%";

                    gphImage.FillRectangle(new System.Drawing.SolidBrush(cSeries1Color), 0, 0, fltWidth1, fltHeight1);
                }
                if (decDrawSeries2_Value != 0)
                {
                    fltWith2 = (float)(float)System.Math.Round(System.Convert.ToDecimal(intWidth) * (decDrawSeries2_Value / (decDrawSeries1_Value + decDrawSeries2_Value)), 2);
                    fltHeight2 = intHeight;
                    strDrawSeries2_Caption = decDrawSeries2_Value.ToString("N0") + "%";

                    //BORDER WITH WHITE LINE
                    if (decDrawSeries1_Value != 0) gphImage.FillRectangle(new System.Drawing.SolidBrush(cSeries2Color), fltWidth1 + 1, 0, fltWith2, fltHeight2);
                    else gphImage.FillRectangle(new System.Drawing.SolidBrush(cSeries2Color), 0, 0, fltWith2, fltHeight2);
                }

                //WRITE LABELS
                if (decDrawSeries1_Value != 0)
                {
                    // The caption fits the part when the part is wider than 12 pixels per
                    // character. Otherwise it is placed over the whole bar so it is not clipped.
                    // For example, "75%" needs more than 36.
                    if (fltWidth1 > strDrawSeries1_Caption.Length * 12) gphImage.DrawString(strDrawSeries1_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle(0, 0, (int)fltWidth1, (int)fltHeight1), drfDefFormatNear);
                    else gphImage.DrawString(strDrawSeries1_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle(0, 0, intWidth, intHeight), drfDefFormatNear);
                }
                if (decDrawSeries2_Value != 0)
                {
                    if (fltWith2 > strDrawSeries2_Caption.Length * 12) gphImage.DrawString(strDrawSeries2_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle((int)fltWidth1 + 1, 0, (int)fltWith2, (int)fltHeight2), drfDefFormatFar);
                    else gphImage.DrawString(strDrawSeries2_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle(0, 0, intWidth, intHeight), drfDefFormatFar);
                }

                //PERFORM MAINTENENCE ON HOLDER
                CleanTempHolder(ifFormat);

                //SAVE IMAGE TO TEMP PATH
                bmpImage.Save(mPhysicalPath + @"\" + mChartFolder + @"\" + strPath, ifFormat);

                // With no logical path, the physical file path is returned. Otherwise a URL-style
                // path joined with "/" is returned.
                if (mLogicalPath == null || mLogicalPath.Length == 0) return mPhysicalPath + @"\" + mChartFolder + @"\" + strPath;
                else return mLogicalPath + @"/" + mChartFolder + @"/" + strPath;

            }
            catch (Exception Ex)
            {
                throw Ex;
            }
            finally
            {
                // The graphics object and the bitmap are disposed even when "" is returned or an
                // exception is thrown.
                gphImage.Dispose();
                bmpImage.Dispose();
            }

        }

        /// <summary>
        /// Creates a Bar which represents 100% but broken into percentage of two values
        ///    i.e. Bar shows 50% and 50% with labels on top and bottom to explain the percentages
        ///    i.e. Bar shows 10% and 90% with labels on top and bottom to explain the percentages
        /// </summary>
        /// <param name="strSeries1_Caption">Label of the first series</param>
        /// <param name="decSeries1_Value">Value of the first series</param>
        /// <param name="imgSeries1">Left bar image</param>
        /// <param name="strSeries2_Caption">Label of the 2nd series</param>
        /// <param name="decSeries2_Value">Value of the 2nd series</param>
        /// <param name="imgSeries2">Right bar image</param>
        /// <param name="cLabelColor">Label color</param>
        /// <param name="intWidth">old chart width</param>
        /// <param name="intHeight">old chart heigth</param>
        /// <param name="cffFormat">Format of old chart file</param>
        public string DrawBar_SingleLinePercentage_withImgs(string strSeries1_Caption, decimal decSeries1_Value, Bitmap imgSeries1, string strSeries2_Caption, decimal decSeries2_Value, Bitmap imgSeries2, Color cLabelColor, int intWidth, int intHeight, ChartFileFormats cffFormat = ChartFileFormats.Png)
        {
            System.Drawing.Bitmap bmpImage = new System.Drawing.Bitmap(intWidth, intHeight);
            System.Drawing.Graphics gphImage = System.Drawing.Graphics.FromImage(bmpImage);

            try
            {
                //GET TYPES OF IMAGE FORMATS
                System.Drawing.Imaging.ImageFormat ifFormat = GetImageFormat(cffFormat);

                //CREATE THE FILE FOR CHARTS TO BE OUTPUTED
                string strPath = System.DateTime.Now.Ticks.ToString() + "." + ifFormat.ToString();
                strPath = System.Guid.NewGuid().ToString() + strPath;


                //CREATE FONT USED WITHIN CHART
                System.Drawing.Font fntDefFont = new System.Drawing.Font("Verdana", 10, System.Drawing.FontStyle.Bold);
                System.Drawing.StringFormat drfDefFormat = new System.Drawing.StringFormat();
                drfDefFormat.Alignment = System.Drawing.StringAlignment.Center;
                drfDefFormat.LineAlignment = System.Drawing.StringAlignment.Center;

                System.Drawing.StringFormat drfDefFormatNear = new System.Drawing.StringFormat();
                drfDefFormatNear.Alignment = System.Drawing.StringAlignment.Near;
                drfDefFormatNear.LineAlignment = System.Drawing.StringAlignment.Near;

                System.Drawing.StringFormat drfDefFormatFar = new System.Drawing.StringFormat();
                drfDefFormatFar.Alignment = System.Drawing.StringAlignment.Far;
                drfDefFormatFar.LineAlignment = System.Drawing.StringAlignment.Far;

                decimal decDrawSeries1_Value = 0;
                decimal decDrawSeries2_Value = 0;
                float fltWidth1 = 0;
                float fltHeight1 = 0;
                float fltWith2 = 0;
                float fltHeight2 = 0;
                string strDrawSeries1_Caption = "";
                string strDrawSeries2_Caption = "";


                //CHECK TH VALUES
                if (decSeries1_Value == 0 && decSeries2_Value == 0)
                {
                    decDrawSeries1_Value = 0;
                    decDrawSeries2_Value = 0;
                }
                else if (decSeries1_Value >= 0 && decSeries2_Value >= 0)
                {
                    decDrawSeries1_Value = decSeries1_Value / (decSeries1_Value + decSeries2_Value);
                    decDrawSeries2_Value = decSeries2_Value / (decSeries1_Value + decSeries2_Value);
                }
                else if (decSeries1_Value < 0 && decSeries2_Value >= 0)
                {
                    decDrawSeries1_Value = 0;
                    if (decSeries2_Value > 0)
                    {
                        decDrawSeries2_Value = 1;
                    }
                    else
                    {
                        decDrawSeries2_Value = decSeries2_Value / (decSeries1_Value + decSeries2_Value);
                    }
                }
                else if (decSeries1_Value >= 0 && decSeries2_Value < 0)
                {
                    if (decSeries1_Value > 0)
                    {
                        decDrawSeries1_Value = 1;
                    }
                    else
                    {
                        decDrawSeries1_Value = decSeries1_Value / (decSeries1_Value + decSeries2_Value);
                    }
                    decDrawSeries2_Value = 0;
                }

                decDrawSeries1_Value = System.Math.Round(decDrawSeries1_Value * 100, 2);
                decDrawSeries2_Value = System.Math.Round(decDrawSeries2_Value * 100, 2);

                if (decDrawSeries1_Value == 0 && decDrawSeries2_Value == 0) return "";

                if (decDrawSeries1_Value != 0)
                {
                    fltWidth1 = (float)(float)System.Math.Round(System.Convert.ToDecimal(intWidth) * (decDrawSeries1_Value / (decDrawSeries1_Value + decDrawSeries2_Value)), 2);
                    fltHeight1 = intHeight;
                    strDrawSeries1_Caption = decDrawSeries1_Value.ToString("N0") + "%";

                    // The width is cut to whole pixels here, while the label test below uses the
                    // unrounded width.
                    gphImage.DrawImage(imgSeries1, new Rectangle(0, 0, (int)fltWidth1, (int)fltHeight1));
                }
                if (decDrawSeries2_Value != 0)
                {
                    fltWith2 = (float)(float)System.Math.Round(System.Convert.ToDecimal(intWidth) * (decDrawSeries2_Value / (decDrawSeries1_Value + decDrawSeries2_Value)), 2);
                    fltHeight2 = intHeight;
                    strDrawSeries2_Caption = decDrawSeries2_Value.ToString("N0") + "%";

                    //LEAVES A ONE PIXEL GAP BETWEEN THE BARS
                    if (decDrawSeries1_Value != 0) gphImage.DrawImage(imgSeries2, new Rectangle((int)fltWidth1 + 1, 0, (int)fltWith2, (int)fltHeight2));
                    
                    else gphImage.DrawImage(imgSeries2, new Rectangle(0, 0, (int)fltWith2, (int)fltHeight2));
                }

                //WRITE LABELS
                if (decDrawSeries1_Value != 0)
                {
                    if (fltWidth1 > strDrawSeries1_Caption.Length * 12) gphImage.DrawString(strDrawSeries1_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle(0, 0, (int)fltWidth1, (int)fltHeight1), drfDefFormatNear);
                    else gphImage.DrawString(strDrawSeries1_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle(0, 0, intWidth, intHeight), drfDefFormatNear);
                }
                if (decDrawSeries2_Value != 0)
                {
                    if (fltWith2 > strDrawSeries2_Caption.Length * 12) gphImage.DrawString(strDrawSeries2_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle((int)fltWidth1 + 1, 0, (int)fltWith2, (int)fltHeight2), drfDefFormatFar);
                    else gphImage.DrawString(strDrawSeries2_Caption, fntDefFont, new System.Drawing.SolidBrush(cLabelColor), new System.Drawing.Rectangle(0, 0, intWidth, intHeight), drfDefFormatFar);
                }

                //PERFORM MAINTENENCE ON HOLDER
                CleanTempHolder(ifFormat);

                //SAVE IMAGE TO TEMP PATH
                bmpImage.Save(mPhysicalPath + @"\" + mChartFolder + @"\" + strPath, ifFormat);

                if (mLogicalPath == null || mLogicalPath.Length == 0) return mPhysicalPath + @"\" + mChartFolder + @"\" + strPath;
                else return mLogicalPath + @"/" + mChartFolder + @"/" + strPath;

            }
            catch (Exception Ex)
            {
                throw Ex;
            }
            finally
            {
                gphImage.Dispose();
                bmpImage.Dispose();
            }

        }
        
        #endregion

    }

}
