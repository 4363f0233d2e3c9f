using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace DPBitmap
{
    public class FastBitmap : IDisposable,ICloneable
    {
        #region Internal Class Data
        private Bitmap _bitmap = null;
        private BitmapData _bitmapData = null;
        
    
        #endregion
 

        #region Public Properties
        /// <summary>
        /// Gets the underlying bitmap encapsulated by this object.  This
        /// is a read only property.
        /// </summary>
		public Bitmap BitMap
		{
			get{ return _bitmap; } 
		}
        #endregion

        #region New Constructors

        public FastBitmap(int width, int height, PixelFormat fmt)
        {
            _bitmap = new Bitmap(width, height, fmt);
        }
        /// <summary>
        /// Takes ownership of the bitmap passed in. A 24-bit source is redrawn into a new 32-bit
        /// copy and the original is disposed, so the caller's reference must not be used
        /// afterwards. Any other non-ARGB format is kept as it is.
        /// </summary>
        public FastBitmap(Bitmap bitmap)
        {
            _bitmap = bitmap;
            if (bitmap.PixelFormat != PixelFormat.Format32bppArgb)
                 ConvertToArgb32(ref _bitmap);
        }
        #endregion

        #region IDisposable Interface
        /// <summary>
        /// the Dispose method will be called to free resources when the object leaves scope or
        /// needs to be destroyed by the dictionary or the garbage collector 
        /// </summary>
        ~FastBitmap()
        {
            Dispose(false);
        }
        /// <summary>
        /// implements the public Dispose method defined by the IDisposable interface.  This
        /// object is declared as implementing the IDisposable interface.  Dispose will be called
        /// to free resources when this object is destroyed by the Garbage Collector or by the Dictionary
        /// when it is destroyed.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
            Dispose(true);
        
        }
        /// <summary>
        /// called by both the destructor and the IDisposable.Dispose() implementaion.  This virtual function allows
        /// object that inherit this one to override this function and free their own private resources
        /// without having to re-implement the IDisposable / Destructor logic.
        /// </summary>
        /// <remarks>
        /// The overriding function in the child class should call its
        /// base class' Dispose function as its last call, so that our cleanup code
        /// executes.
        /// </remarks>
        protected virtual void Dispose(bool disposing)
        {
            //
            // if we're being disposed by our cleanup code, then we can access
            // other managed objects of ours to prepare for disposal.  otherwise,
            // we are being disposed by the garbage collector, in which case another object
            // may already have been disposed, so we shouldn't access them.
            //
            Unlock();
            if (disposing)
            {
                // The bitmap is disposed only on an explicit Dispose. On the finalizer path the
                // managed bitmap is left for the garbage collector.
                _bitmap.Dispose();
            }
            
        }
        #endregion

	private FastBitmap()
	{
	}

        #region ICloneable
        public Object Clone()
        {
            // Uses the private constructor so the clone's bitmap is not converted again.
            FastBitmap bm = new FastBitmap();
            bm._bitmap = (Bitmap)_bitmap.Clone();
            return bm;
        }
        #endregion
		#region public properties
		public int Width
		{
			get{ return _bitmap.Width;} 
		}
		public int Height
		{
			get{ return _bitmap.Height;} 
		}

		#endregion
        #region public methods

		/// <summary>
		/// locks the underlying array (double bufferring really) so we can perform 
		/// the mask without having to mainipulate the image itself on every pixel twiddle
		/// </summary>
		/// 
        public  void Lock()
		{
			// The lock uses the bitmap's own format, so the pixel methods see 24- or 32-bit data
			// as stored. A second Lock without an Unlock throws from GDI+.
			_bitmapData = _bitmap.LockBits( new Rectangle(0,0,_bitmap.Width, _bitmap.Height ),ImageLockMode.ReadWrite,_bitmap.PixelFormat ); 
		}

        /// <summary>
        /// Only 24-bit RGB is converted; for any other format it returns false and leaves bmp
        /// untouched.
        /// </summary>
        private bool ConvertToArgb32(ref Bitmap bmp)
        {
            if (bmp.PixelFormat != PixelFormat.Format24bppRgb)
                return false;

            int width = bmp.Width;
            int height = bmp.Height;
            Bitmap bm32 = new Bitmap(width, height, PixelFormat.Format32bppArgb);
            // Copying the DPI keeps DrawImageUnscaled from resizing the image when the two
            // resolutions differ.
            bm32.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution);

            Graphics g = Graphics.FromImage(bm32);
            g.DrawImageUnscaled(bmp, 0, 0);
            g.Dispose();

            // The source is disposed here, so the ref parameter is the only way the caller gets
            // the new image.
            bmp.Dispose();
            bmp = bm32;

            return true;
        }
        /// <summary>
        /// give us back an image with just the alpha channel out of the original.
        /// we lock both the source and the destination
        /// </summary>
        /// 
        public unsafe FastBitmap GetAlpha()
        {
            Lock();
            // Only 32-bit ARGB is handled; other formats return null after releasing the lock.
            if (_bitmapData.PixelFormat != PixelFormat.Format32bppArgb) { Unlock(); return null; }

			FastBitmap mask = new FastBitmap(_bitmap.Width,_bitmap.Height,PixelFormat.Format32bppArgb);
            mask.Lock();
            int height = _bitmap.Height;
            int width = _bitmap.Width;
            // The source pointer starts at byte 3 of each 4-byte B,G,R,A pixel, so it always
            // points at an alpha value.
            byte* srcData = (byte*)_bitmapData.Scan0 + 3;  // start with the alpha byte
            byte* dstData = (byte*)mask._bitmapData.Scan0;

            byte value =0;

            // Both images are walked as one run of width*height*4 bytes with no per-row stride
            // step. This matches only because a 32-bit row is always a multiple of 4 bytes, so
            // stride equals width*4.
            for (int y = 0; y < height; y++)
            {
                for (int x = 0; x < width; x++)
                {
                    *dstData++ = value;  //R
                    *dstData++ = value; //G
                    *dstData++ = value; //B
                    *dstData++ = *srcData;

                    // For example, with 10 pixels the source pointer visits offsets 3, 7, ... 39.
                    srcData += 4;  // move to the next alpha channel, 4 moves over r,g,b,and alpha
                }
            }
            // Both locks must be released before the mask is returned, or later Lock calls on
            // either image fail.
            Unlock();
            mask.Unlock();

            return mask;
        }

        /// <summary>
        /// given an x and y pixel coordinate inside the bitmap, return the
        /// 32-bit color value that exists at the given coordinates
        /// </summary>
        /// <remarks>
        /// for performance reasons, we don't verify that you pass in inbounds
        /// x and y values - if you do, this function will throw an exception
        /// </remarks>
        /// <param name="x">the x value representing a column of pixel data.  should never
        /// be less than zero and cannot exceed _bitmap.Width - 1</param>
        /// <param name="y">the y value representing a row of pixel data.  should never
        /// be less than zero and cannot exceed _bitmap.Height - 1</param>
        /// <returns>the 32-bit color value at the given coordinates</returns>
        public  unsafe Color GetPixel(int x, int y)
        {
			if(_bitmapData.PixelFormat == PixelFormat.Format32bppArgb)
			{
				// For example, at x=2, y=1 with stride 40 the pixel starts at byte 48. Memory
				// order is B,G,R,A, so the bytes are read in reverse.
				byte* row = (byte*)_bitmapData.Scan0 + (y * _bitmapData.Stride) + (x * 4);
				return Color.FromArgb(row[3], row[2], row[1], row[0]);
			}

			if(_bitmapData.PixelFormat == PixelFormat.Format24bppRgb)
			{
				// For a 24-bit pixel the row stride may include padding, so the offset is computed
				// from the stride rather than width*3.
				byte* row = (byte*)_bitmapData.Scan0 + (y * _bitmapData.Stride) + (x * 3);
				return Color.FromArgb(row[2], row[1], row[0]);
			}
			// Color.Empty is returned for any other format, and also when called without a lock of
			// a handled format.
			return Color.Empty;
		}

        /// <summary>
        /// given an x and y pixel coordinate insdie the bitmap, this method will
        /// set the 32-bit color value at the given coordinates
        /// </summary>
        /// <remarks>
        /// for performance reasons, we don't verify that you pass in inbounds
        /// x and y values - if you do, this function will throw an exception
        /// </remarks>
        /// <param name="x">the x value representing a column of pixel data.  should never
        /// be less than zero and cannot exceed _bitmap.Width - 1</param>
        /// <param name="y">the y value representing a row of pixel data.  should never
        /// be less than zero and cannot exceed _bitmap.Height - 1</param>
        /// <param name="c">the new 32-bit color value at the given coordinates</param>
        public unsafe void SetPixel(int x, int y, Color c)
        {
			// Calling this without a prior Lock dereferences a null _bitmapData. Formats other
			// than 24- and 32-bit are ignored silently.
			if(_bitmapData.PixelFormat == PixelFormat.Format32bppArgb)
			{
				byte* row = (byte*)_bitmapData.Scan0 + (y * _bitmapData.Stride) + (x * 4);
				row[0] = c.B;
				row[1] = c.G;
				row[2] = c.R;
				row[3] = c.A;
			}
			else if(_bitmapData.PixelFormat == PixelFormat.Format24bppRgb)
			{
				byte* row = (byte*)_bitmapData.Scan0 + (y * _bitmapData.Stride) + (x * 3);
				row[0] = c.B;
				// In 24-bit images the alpha of c is dropped.
				row[1] = c.G;
				row[2] = c.R;
			}
			
		}

        /// <summary>
        /// called when locking operations are finished.  this method will
        /// release the lock on the underlying bitmap.
        /// </summary>
        public void Unlock()
        {
            try
            {
                // A null _bitmapData means the image is not locked, so repeated calls and the call
                // from Dispose have no effect.
                if (_bitmapData != null)
                {
                    _bitmap.UnlockBits(_bitmapData);
                    _bitmapData = null;
                }
            }
            catch (Exception ) {}
        }

        #region IO
        public void Save(string filename, ImageFormat format)
        {
            _bitmap.Save(filename,format);
        }
        public void Save(string filename)
        {
            _bitmap.Save(filename);
        }
        /// <summary>
        /// Returns the bitmap this object still owns, so it is disposed together with this object.
        /// </summary>
        public Bitmap Save()
        {
            return _bitmap;
        }
        #endregion

        /// <summary>
        /// performs fast masking in-place
        /// </summary>
        /// <param name="mask">a 32-bit FastBitmap representing the alpha mask.  the bitmap
        /// must be exactly the same size as this object or the call will fail</param>
        /// <remarks>
        /// expects the mask to be a 32-bit FastBitmap and assumes the alpha channel contains
        /// the mask.  it will take the alpha channel from the mask and copy its value into
        /// the alpha channel of this object.  the bitmaps must have the same
        /// dimensions by value in order for this call to succeed
        /// </remarks>
        public unsafe void Mask(FastBitmap mask )
        {
            Lock();

            if (_bitmapData.PixelFormat != PixelFormat.Format32bppArgb)
            {
                Unlock();
                return;
            }
            try
            {
                // The mask is read as width*height*4 bytes of this image, so a smaller or
                // non-32-bit mask is read past its end.
                mask.Lock();
                byte* alpha = (byte*)mask._bitmapData.Scan0 + 3;  // the mask's alpha byte
                byte* dst = (byte*)_bitmapData.Scan0;

                for (int y = 0; y < _bitmap.Height; y++)
                {
                    for (int x = 0; x < _bitmap.Width; x++)
                    {
                        *(dst + 3) = *alpha;
                        dst += 4;
                        alpha += 4;
                    }
                }
            }
            finally
            {
                // The finally block releases both locks even when the loop throws.
                mask.Unlock();
                Unlock();
            }
        }

        /// <summary>
        /// sets the global opacity of the image
        /// </summary>
        /// <param name="alpha">a double floating point value range 0 - 1.0. a value of
        /// 1 will make the bitmap fully opaque (shows no change).  a value of 0 will make
        /// the witmap fully transparent</param>
        /// <remarks>
        /// this method will iterate all pixels in the bitmap and modify the alpha channel
        /// by the given factor.  this is useful for adjusting the transparency of the entire
        /// object.  note that pixels that have an alpha of zero to start with will be unchanged
        /// by this call.
        /// </remarks>
        public unsafe void Opacity(double alpha)
        {
            Lock();
            if (_bitmapData.PixelFormat != PixelFormat.Format32bppArgb)
            {
                Unlock();
                return;
            }

            int height = _bitmap.Height;
            int width  = _bitmap.Width;
            // Like GetAlpha, this steps 4 bytes per pixel across the whole buffer, which relies on
            // stride equalling width*4.
            byte* data = (byte*)_bitmapData.Scan0 + 3;  // start with the alpha byte
            
            byte a = 0;
            for (int y = 0; y < height; y++)
            {
                for (int x = 0; x < width; x++)
                {
                    a = *data;
                    if (a > 0)
                    {
                        *data = (byte)(a * alpha);
                    }
                    data += 4;
                }
            }
            Unlock();
        }

        #endregion
    }
}
