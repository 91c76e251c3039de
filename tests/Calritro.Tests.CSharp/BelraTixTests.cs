using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using BelraTix;
using Xunit;

namespace Calritro.Tests
{
    /// <summary>
    /// Key indicator bars drawn to files, and picture resizing, as the main window and the proof
    /// and logo screens use them.
    /// </summary>
    public class BelraTixTests : IDisposable
    {
        private static readonly string TempRoot = Path.Combine( Path.GetTempPath(), "belratix" );
        private readonly string mPhysicalPath = Path.Combine( TempRoot, Guid.NewGuid().ToString( "N" ) );

        public void Dispose()
        {
            if ( Directory.Exists( TempRoot ) ) Directory.Delete( TempRoot, true );
        }

        /// <summary>
        /// The chart folder is joined with backslashes, as on Windows; made the same way here.
        /// </summary>
        private string ChartFolder()
        {
            return Directory.CreateDirectory( mPhysicalPath + @"\" + "ChartsTemp" + @"\" ).FullName;
        }

        private static Bitmap Solid( Color color )
        {
            Bitmap bitmap = new Bitmap( 10, 10 );
            using ( Graphics graphics = Graphics.FromImage( bitmap ) ) graphics.Clear( color );
            return bitmap;
        }

        private string DrawBar( decimal current, decimal difference )
        {
            ChartFolder();
            return new Charts( mPhysicalPath ).DrawBar_SingleLinePercentage_withImgs( "Current", current, Solid( Color.Red ), "Difference", difference, Solid( Color.Blue ), Color.Navy, 200, 20 );
        }

        [Fact]
        public void ChartIsDrawnToAnImageFileSplitByShare()
        {
            string file = DrawBar( 75, 25 );

            using ( Bitmap chart = new Bitmap( file ) )
            {
                Assert.Equal( ImageFormat.Png, chart.RawFormat );
                Assert.Equal( new Size( 200, 20 ), chart.Size );
                Assert.Equal( Color.Red.ToArgb(), chart.GetPixel( 100, 10 ).ToArgb() );
                Assert.Equal( Color.Blue.ToArgb(), chart.GetPixel( 155, 2 ).ToArgb() );
            }
        }

        [Fact]
        public void ChartRulesForEmptyAndOverTargetValues()
        {
            // Nothing to show: no file, and the caller keeps the picture hidden.
            Assert.Equal( "", DrawBar( 0, 0 ) );

            // Over target (negative difference): the current bar takes the whole width.
            using ( Bitmap chart = new Bitmap( DrawBar( 12, -2 ) ) )
            {
                Assert.Equal( Color.Red.ToArgb(), chart.GetPixel( 170, 10 ).ToArgb() );
            }
        }

        [Fact]
        public void ANegativeValueIsDrawnAsZero()
        {
            // Below zero and a different size from the other value: drawn as 0 against 2, "100%".
            ChartFolder();
            Func<decimal, string> colours = current => new Charts( mPhysicalPath ).DrawBar_SingleLinePercentage( "Current", current, Color.Red, "Difference", 2, Color.Blue, Color.Navy, 200, 20, ChartFileFormats.Png );
            foreach ( Func<decimal, string> draw in new Func<decimal, string>[] { colours, current => DrawBar( current, 2 ) } )
            {
                using ( Bitmap negative = new Bitmap( draw( -12 ) ) )
                using ( Bitmap zero = new Bitmap( draw( 0 ) ) )
                {
                    for ( int x = 0; x < 200; x++ )
                        for ( int y = 0; y < 20; y++ ) Assert.Equal( zero.GetPixel( x, y ), negative.GetPixel( x, y ) );
                }
            }
        }

        [Fact]
        public void DrawingRemovesChartFilesOlderThanFiveMinutes()
        {
            string old = Path.Combine( ChartFolder(), "old.Png" ), recent = Path.Combine( ChartFolder(), "recent.Png" );
            File.WriteAllText( old, "" );
            File.WriteAllText( recent, "" );
            File.SetLastWriteTime( old, DateTime.Now.AddMinutes( -6 ) );

            DrawBar( 1, 1 );

            Assert.False( File.Exists( old ) );
            Assert.True( File.Exists( recent ) );
        }

        private static Size SizeOf( byte[] bytes )
        {
            using ( Image image = Image.FromStream( new MemoryStream( bytes ) ) ) return image.Size;
        }

        [Fact]
        public void ThumbnailIsResizedProportionallyAndCompressedToJpeg()
        {
            byte[] bytes = Images.ResizeImage( new Bitmap( 1000, 500 ), 200, 150, true, 75 );

            Assert.Equal( new Size( 200, 100 ), SizeOf( bytes ) );
            Assert.Equal( new byte[] { 0xFF, 0xD8 }, new[] { bytes[0], bytes[1] } );
        }

        /// <summary>
        /// One row a branch: a picture that fits is kept, the fit against the longer side of the
        /// box with and without a second pass, and the stretch when proportions are not kept.
        /// </summary>
        [Theory]
        [InlineData( 50, 40, 100, 100, true, 50, 40 )]
        [InlineData( 400, 800, 300, 200, true, 100, 200 )]
        [InlineData( 800, 400, 100, 200, true, 100, 50 )]
        [InlineData( 400, 800, 300, 200, false, 300, 200 )]
        public void PreviewIsResizedIntoTheBox( int width, int height, int boxWidth, int boxHeight, bool proportional, int newWidth, int newHeight )
        {
            byte[] bytes = Images.ResizeImage( new Bitmap( width, height ), boxWidth, boxHeight, proportional );

            Assert.Equal( new Size( newWidth, newHeight ), SizeOf( bytes ) );
        }
    }
}
