using System;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;

namespace BelraTix
{
    //====================================================================================================
    // IMAGES CLASS
    //====================================================================================================
    // RESIZES IMAGE USING STANDARD METHODS
    //====================================================================================================

    public class Images
    {
        #region CONSTRUCTORS
        public Images()
        {
        }
        #endregion

        #region RESIZE_IMAGE_METHODS
        public static Byte[] ConvertImage(Image imgIMG)
        {
            try
            {
                ImageConverter imgConvert = new ImageConverter();
                Byte[] imgResult = new Byte[1];

                //CONVERTS THE IMAGE TO BYTE ARRAY
                imgResult = (Byte[])imgConvert.ConvertTo(imgIMG, imgResult.GetType());

                return imgResult;
            }
            catch (Exception Ex)
            {
                throw Ex;
            }

        }

        /// <summary>
        /// Returns the picture unscaled when it already fits inside the box. Otherwise it draws
        /// into a new bitmap of the target size. The input image is always disposed on success, so
        /// the caller must not use it after the call.
        /// </summary>
        public static Byte[] ResizeImage(Image imgIMG, Int32 intWidth, Int32 intHeight, Boolean blProportional)
        {
            try
            {
                Image imgTemp;

                //IF THE IMAGE WIDTH AND HEIGHT ARE EQAL OR LESS THAN THE NORMAL IT RETURNS IT DIRECTLY
                if (imgIMG.Width <= intWidth && imgIMG.Height <= intHeight)
                {
                    Byte[] imgDirectResult = new Byte[1];

                    //CONVERTS THE IMAGE TO BYTE ARRAY
                    imgDirectResult = ConvertImage(imgIMG);

                    //RELEASES THE IMAGE FROM RESOURCES
                    imgIMG.Dispose();

                    return imgDirectResult;
                }

                //MAKES A COPY IN MEMORY OF THE IMAGE
                MemoryStream mmsImg = new MemoryStream();

                imgIMG.Save(mmsImg, ImageFormat.Jpeg);
                imgTemp = Image.FromStream(mmsImg);
                
                //REMOVES ERRORS OF LARGE IMAGES
                if (imgIMG.PixelFormat == PixelFormat.Format1bppIndexed ||
                    imgIMG.PixelFormat == PixelFormat.Format4bppIndexed ||
                    imgIMG.PixelFormat == PixelFormat.Format8bppIndexed ||
                    imgIMG.PixelFormat == PixelFormat.Undefined ||
                    imgIMG.PixelFormat == PixelFormat.DontCare ||
                    imgIMG.PixelFormat == PixelFormat.Format16bppArgb1555 ||
                    imgIMG.PixelFormat == PixelFormat.Format16bppGrayScale )
                {
                    // From this line on, imgIMG and imgTemp are the same object, so the two
                    // Dispose calls at the end both land on the same image.
                    imgIMG.Dispose();
                    imgIMG = imgTemp;
                }

                //RESIZES THE IMAGE
                if (blProportional)
                {
                    //calculates the precentage
                    Decimal decPercentage = 0;
                    Int32 intNewHeight, intNewWidth;

                    // Fits against the longer side of the box first, then shrinks again if the
                    // other side still overflows. For example, a 1000x500 image in a 200x150 box
                    // gives a factor of 0.2 and an output of 200x100, so no second pass is needed.
                    if (intWidth > intHeight)
                    {
                        // A zero width or height in the source would divide by zero here. The same
                        // holds for the other divisions that use the source size.
                        decPercentage = Convert.ToDecimal(intWidth) / Convert.ToDecimal(imgIMG.Width);
                        intNewWidth = intWidth;
                        intNewHeight = Convert.ToInt32(decPercentage * Convert.ToDecimal(imgIMG.Height));

                        // The second pass scales the first result, not the source, so both
                        // rounding steps add up. For example, 400x800 in a 300x200 box gives
                        // 300x600 first, then a factor of 1/3 and an output of 100x200.
                        if (intNewHeight > intHeight)
                        {
                            decPercentage = Convert.ToDecimal(intHeight) / Convert.ToDecimal(intNewHeight);
                            intNewHeight = intHeight;
                            intNewWidth = Convert.ToInt32(decPercentage * Convert.ToDecimal(intNewWidth));
                        }
                    }
                    else
                    {
                        decPercentage = Convert.ToDecimal(intHeight) / Convert.ToDecimal(imgIMG.Height);
                        intNewHeight = intHeight;
                        intNewWidth = Convert.ToInt32(decPercentage * Convert.ToDecimal(imgIMG.Width));

                        if (intNewWidth > intWidth)
                        {
                            decPercentage = Convert.ToDecimal(intWidth) / Convert.ToDecimal(intNewWidth);
                            intNewWidth = intWidth;
                            intNewHeight = Convert.ToInt32(decPercentage * Convert.ToDecimal(intNewHeight));
                        }
                    }

                    intWidth = intNewWidth;
                    intHeight = intNewHeight;
                }//AT THIS POINT THE NEW WIDTH/HEIGHT ARE CALCULATED

                //CREATES A NEW BLANK IMAGE
                Bitmap bitImage = new Bitmap(intWidth, intHeight);
                Graphics grphr = Graphics.FromImage(bitImage);
                
                
                //COPIES THE IMAGE TO THE BLANK IMAGE
                grphr.SmoothingMode = SmoothingMode.Default;
                grphr.InterpolationMode = InterpolationMode.Default;
                // The picture is stretched to the whole bitmap. Without proportional mode the
                // shape of the source is not kept.
                grphr.DrawImage(imgIMG, 0, 0, bitImage.Width, bitImage.Height);
                
                Byte[] imgResult = new Byte[1];

                //CONVERTS THE IMAGE TO BYTE ARRAY
                imgResult = ConvertImage(bitImage);
                
                //DISPOSES THE BITMAP AND GRAPHICS
                bitImage.Dispose();
                grphr.Dispose();

                imgTemp.Dispose();
                imgIMG.Dispose();

                return imgResult;

            }
            catch (Exception Ex)
            {
                throw Ex;
            }
        }

        /// <summary>
        /// Same as the overload above, but the scaled picture is JPEG-encoded with the given
        /// quality before conversion. Images that already fit are returned without recompression.
        /// </summary>
        public static Byte[] ResizeImage(Image imgIMG, Int32 intWidth, Int32 intHeight, Boolean blProportional, Int32 intCompressionQuality)
        {
            try
            {
                Image imgTemp;

                //IF THE IMAGE WIDTH AND HEIGHT ARE EQAL OR LESS THAN THE NORMAL IT RETURNS IT DIRECTLY
                if (imgIMG.Width <= intWidth && imgIMG.Height <= intHeight)
                {
                    Byte[] imgDirectResult = new Byte[1];

                    //CONVERTS THE IMAGE TO BYTE ARRAY
                    imgDirectResult = ConvertImage(imgIMG);

                    //RELEASES THE IMAGE FROM RESOURCES
                    imgIMG.Dispose();

                    return imgDirectResult;
                }

                //MAKES A COPY IN MEMORY OF THE IMAGE
                MemoryStream mmsImg = new MemoryStream();

                imgIMG.Save(mmsImg, ImageFormat.Jpeg);
                imgTemp = Image.FromStream(mmsImg);

                //REMOVES ERRORS OF LARGE IMAGES
                if (imgIMG.PixelFormat == PixelFormat.Format1bppIndexed ||
                    imgIMG.PixelFormat == PixelFormat.Format4bppIndexed ||
                    imgIMG.PixelFormat == PixelFormat.Format8bppIndexed ||
                    imgIMG.PixelFormat == PixelFormat.Undefined ||
                    imgIMG.PixelFormat == PixelFormat.DontCare ||
                    imgIMG.PixelFormat == PixelFormat.Format16bppArgb1555 ||
                    imgIMG.PixelFormat == PixelFormat.Format16bppGrayScale )
                {
                    imgIMG.Dispose();
                    imgIMG = imgTemp;
                }

                //RESIZES THE IMAGE
                if (blProportional)
                {
                    //calculates the precentage
                    Decimal decPercentage = 0;
                    Int32 intNewHeight, intNewWidth;

                    if (intWidth > intHeight)
                    {
                        decPercentage = Convert.ToDecimal(intWidth) / Convert.ToDecimal(imgIMG.Width);
                        intNewWidth = intWidth;
                        intNewHeight = Convert.ToInt32(decPercentage * Convert.ToDecimal(imgIMG.Height));

                        if (intNewHeight > intHeight)
                        {
                            decPercentage = Convert.ToDecimal(intHeight) / Convert.ToDecimal(intNewHeight);
                            intNewHeight = intHeight;
                            intNewWidth = Convert.ToInt32(decPercentage * Convert.ToDecimal(intNewWidth));
                        }
                    }
                    else
                    {
                        decPercentage = Convert.ToDecimal(intHeight) / Convert.ToDecimal(imgIMG.Height);
                        intNewHeight = intHeight;
                        intNewWidth = Convert.ToInt32(decPercentage * Convert.ToDecimal(imgIMG.Width));

                        if (intNewWidth > intWidth)
                        {
                            decPercentage = Convert.ToDecimal(intWidth) / Convert.ToDecimal(intNewWidth);
                            intNewWidth = intWidth;
                            intNewHeight = Convert.ToInt32(decPercentage * Convert.ToDecimal(intNewHeight));
                        }
                    }

                    intWidth = intNewWidth;
                    intHeight = intNewHeight;
                }//AT THIS POINT THE NEW WIDTH/HEIGHT ARE CALCULATED

                //CREATES A NEW BLANK IMAGE
                Bitmap bitImage = new Bitmap(intWidth, intHeight);
                Graphics grphr = Graphics.FromImage(bitImage);

                mmsImg = new MemoryStream();
                
                //COPIES THE IMAGE TO THE BLANK IMAGE
                grphr.SmoothingMode = SmoothingMode.Default;
                grphr.InterpolationMode = InterpolationMode.Default;
                grphr.DrawImage(imgIMG, 0, 0, bitImage.Width, bitImage.Height);

                //APPLIES COMPRESSION
                EncoderParameters ep = new EncoderParameters(1);

                // Quality is clamped to 0–100. For example, -5 becomes 0 and 150 becomes 100.
                if (intCompressionQuality < 0) ep.Param[0] = new EncoderParameter(Encoder.Quality, (Int64)0);
                else if (intCompressionQuality > 100) ep.Param[0] = new EncoderParameter(Encoder.Quality, (Int64)100);
                else ep.Param[0] = new EncoderParameter(Encoder.Quality, intCompressionQuality);
                
                // A null result, meaning no JPEG encoder was found, would make the Save call below
                // fail.
                ImageCodecInfo ici = GetEncoderInfo("image/jpeg");

                //SAVES THE BITMAP TO A "FROM STREAM" IMAGE IN ORDER FOR IT TO ACCEPT THE COMPRESSION. THIS IS NEED IN THE CASE THE TARGET
                //CAN NOT BE COMPRESSSED. SO THE SYSTEM CONSIDERS THE COMRESSION NOT AS AN ERROR IF THE TARGET CAN NOT BE COMPRESSED BUT A RE-DRAWING
                bitImage.Save(mmsImg, ici, ep);
                // The bytes come from this re-decoded JPEG, so the compression is what shows up in
                // the result.
                Image imgIMG2 = Image.FromStream(mmsImg);

                Byte[] imgResult = new Byte[1];

                //CONVERTS THE IMAGE TO BYTE ARRAY
                imgResult = ConvertImage(imgIMG2);
                imgIMG2.Dispose();
                
                //DISPOSES THE BITMAP AND GRAPHICS
                bitImage.Dispose();
                grphr.Dispose();

                imgTemp.Dispose();
                imgIMG.Dispose();

                return imgResult;

            }
            catch (Exception Ex)
            {
                throw Ex;
            }
        }

        #endregion


        //GETS ENCODER INFO FOR DETERMINING FILE FORMAT. USED WHEN APPLYING COMPRESSION
        private static ImageCodecInfo GetEncoderInfo(String mimeType)
        {
            try
            {
                int j;

                //FINDS THE CODER
                ImageCodecInfo[] encoders;
                encoders = ImageCodecInfo.GetImageEncoders();
                for (j = 0; j < encoders.Length; ++j)
                {
                    // The MIME types are compared without regard to case. The first match wins.
                    if (String.Compare(encoders[j].MimeType.ToString().ToLower(), mimeType.ToLower()) == 0) return encoders[j];
                }

                // A null return means no installed encoder matches the MIME type.
                return null;

            }
            catch (Exception Ex)
            {
                throw Ex;
            }

        }

    }
}
