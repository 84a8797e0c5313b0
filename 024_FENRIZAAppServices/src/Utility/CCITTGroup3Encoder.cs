using System;
using System.IO;
using System.Drawing;
using System.Diagnostics;
using System.Drawing.Imaging;

namespace FENRIZA.AppServices.Utility
{
	/// <summary>
	/// CCITTGroup3Encoder encodes a Bitmap in Format1bppIndexed PixelFormat into a Bit Stream.
	/// Currently, only one Bitmap can be encoded at a time. To encode another Bitmap, create a new instance of this Class.
    /// </summary>
    internal class CCITTGroup3Encoder
	{
		#region Public methods

		public CCITTGroup3Encoder()
		{
		}
	

	
		public int EncodeBitmap(Bitmap source, out byte[] encodedBytes)
		{
			// Width and Height are still zero here on a new instance, so the initial capacity is
			// 0; the stream grows as needed.
			MemoryStream destination = new MemoryStream(Width * Height / 2);
			int bytesWritten = EncodeBitmap(source, destination);
			encodedBytes = destination.ToArray();
			return bytesWritten;
		}
		
	
	
		public unsafe int EncodeBitmap(Bitmap source, Stream destination)
		{
			// 32bpp ARGB is accepted here as well and converted; every other format is rejected.
			if (source.PixelFormat != PixelFormat.Format1bppIndexed && source.PixelFormat != PixelFormat.Format32bppArgb) 
			{
                throw new ArgumentException("Bitmap must have Format1bppIndexed.", "source");
            }

            // If the bitmap is Format32bppArgb then convert it.
            // (Note: There may be a more accurate way to convert some images than others)
            if(source.PixelFormat.Equals(PixelFormat.Format32bppArgb)) 
            {
                source = Tiff.Convert32bppTo1bpp(source);
            }

			Width = source.Width;
			Height = source.Height;
			
			BitmapData bitmapData = null;
			try 
			{
				// Locks as 1bpp so each row is packed 8 pixels per byte, most significant bit
				// first; the stride can be larger than the row bytes.
				bitmapData = source.LockBits(new Rectangle(0, 0, source.Width, source.Height), ImageLockMode.ReadOnly, PixelFormat.Format1bppIndexed);
				EncodeBitmap(Tiff.GetBytePtrFromBitmap(bitmapData), bitmapData.Stride, destination);
				source.UnlockBits(bitmapData);
				bitmapData = null;
			} 
			catch (IOException ex) 
			{
				throw new InvalidOperationException("Error while encoding to the destination stream.", ex);
			} 
			finally 
			{
				if (bitmapData != null) 
				{
					source.UnlockBits(bitmapData);
				}
			}

			return EncodedByteCount;
		}


		public unsafe void EncodeBitmap(byte* bitmapData, int Stride, Stream destination)
		{
			if (!IsInitialized) 
			{
				Initialize();
			}

			// ByteWidth is the index of the last byte holding pixels and BitWidth counts the
			// pixels it uses: width 100 gives byte 12 with 4 bits.
			int ByteWidth = ((Width - 1) / 8);
			byte BitWidth = (byte) (Width % 8);
			if (BitWidth == 0)
			{
				BitWidth = 8;
			}
			// A work buffer for one row, sized at 4.5 bytes per pixel; it is reused for every row.
			int count = (Width * 9 / 2);
			if (count > 8000) 
			{
				System.Diagnostics.Trace.WriteLine(string.Format("Warning: allocating a destbytearray size of {0}", count));
			}
			DestByteArray = new byte[count];
			
			PrepareAllWhiteScanLine(Width, ByteWidth);

			for (int i = 0; i < Height; i++) 
			{
				byte* scanLineData = (bitmapData + i * Stride);
				EncodeScanLine(scanLineData, i, ByteWidth, BitWidth, destination);
			}
		}
		
		#endregion
		
		#region Private methods
		/// <summary>
		/// Pre-encodes a full white row once, so all-white rows are copied from it instead of being
		/// encoded again.
		/// </summary>
		private void PrepareAllWhiteScanLine(int bitmapWidth, int byteWidth)
		{
			allWhiteScanLine = new byte[byteWidth < 2 ? 2 : byteWidth];

			DestBitOffset = 7;
			// A negative run marks the value as already positive; a full-width white run then goes
			// through the table path and is not served from the cache being built.
			GetDestBytesToAdd(allWhiteScanLine, -bitmapWidth, true);
			allWhiteScanLineLen = DestBitOffset < 7 ? DestByteOffset + 1 : DestByteOffset;
		}
		
		
		public unsafe void EncodeScanLine_2(byte* scanLineData, long bits) 
		{
	
			long writeTotal = 0;
			int bitCount = 0;
	
			do 
			{
				bitCount = CountBits(scanLineData + writeTotal, true);
				writeTotal += bitCount;

				if (writeTotal > bits) 
				{
					break;
				}

				bitCount = CountBits(scanLineData + writeTotal, false);
			}
			while (writeTotal <= bits);	
		}
		
		private unsafe int CountBits(byte* scanLineData, bool lookForWhite)
		{
			return -1;
		}
		
		public unsafe void EncodeScanLine(byte* scanLineData, int scanLineIndex, int ByteWidth, int BitWidth, Stream destination)
		{
			int bitnum;
			int bytenum;
			byte cur_char;
			int run_length = 0;
			bool goForWhite = true;
			bool lineFinished = false;
			DestByteArray[0] = 0;
			DestByteOffset = 0; // always
			DestBitOffset = 7; // the next bit to add
			goForWhite = true;

			int oldbit = 1;
			for (bytenum = 0; bytenum <= ByteWidth; bytenum++) 
			{
				cur_char = scanLineData[bytenum];
				// Coding always starts with a white run, so a row starting with black first emits
				// a zero-length white run.
				if(bytenum == 0) 
				{
					if ((cur_char & 128) == 0)
					{ 	    
						GetDestBytesToAdd(DestByteArray, run_length, goForWhite);
						oldbit = 0; 	// force color to switch
						goForWhite = !goForWhite;
					}
				}				
				if ( bytenum < ByteWidth )
				{

					// If the whole byte continues the current color run,
					// just increase the count and don't write anything yet..
					if (((cur_char == 0xFF) && (oldbit == 1)) || ((cur_char == 0x00) && (oldbit == 0)) ) 
					{
						run_length += 8;	// 8 bits = pix_width

						// Got to last byte and BitWidth is 8, code will not go in the for loop below, so must take care of it here
						if (bytenum == ByteWidth && BitWidth == 8)
						{
							GetDestBytesToAdd(DestByteArray, run_length, goForWhite);
							break;
						}
						continue;
					}
				}

				// Start with first bit in byte - go through the 8 bits of a byte
				for (bitnum = 7; bitnum >= 0; bitnum--)
				{
					byte new_col = GetSrcBit(bitnum, cur_char);			// get the pixel color at this bit within the byte
					// ... only from bits used in BitWidth
					if (new_col == oldbit)		// Still on the same color run
					{	    
						run_length++;
					}
					else				// new color
					{	    
						oldbit = new_col;
						
						GetDestBytesToAdd(DestByteArray, run_length, goForWhite);
						goForWhite = !goForWhite;
						run_length = 1;
					}

					// In the last byte, pixels past BitWidth are padding; the run is flushed once
					// the last pixel has been read.
					if (ByteWidth == bytenum)
					{
						if (8 - BitWidth >= bitnum)
						{
							GetDestBytesToAdd(DestByteArray, run_length, goForWhite);
							lineFinished = true;
							break;
						}
						
						if ( BitWidth == 0 )
						{
							lineFinished = true;
							break;
						}
					}
				}

				if (lineFinished)
				{
					break;
				}
			}

			// A partly filled final byte is counted, so every row ends on a byte boundary.
			if (DestBitOffset < 7)
			{
				DestByteOffset++;
			}
			WriteToStream(destination, DestByteArray, DestByteOffset);
		}
		
		
				
		private void WriteToStream(Stream stream, byte[] encodedBytes, int count)
		{
			stream.Write(encodedBytes, 0, count);
			EncodedByteCount += count;
		}
		#region functions used in EncodeScanLine	
		// <param name="SrcBitsInRun">How many of the adjacent source bits are of the same color this method must represent.</param>
		// <param name="SrcBitsAreWhite">The color of the bits the method must represent.</param>
		private void GetDestBytesToAdd(byte[] destByteArray, int SrcBitsInRun, bool SrcBitsAreWhite)
		{
			if (SrcBitsInRun > 0) 
			{
				// A white run as wide as the image is a blank row; the cached encoding replaces
				// the whole buffer.
				if ((SrcBitsAreWhite) && (SrcBitsInRun == Width)) 
				{
					Array.Copy(allWhiteScanLine, 0, destByteArray, 0, allWhiteScanLineLen);
					DestByteOffset = allWhiteScanLineLen;
					return;
				}
			} 
			else 
			{
				SrcBitsInRun = -SrcBitsInRun;		// if negative then it means that we need it to be positive, but not to run add makeup code (white fill);
			}

			int i;	
			// Runs longer than 2560 emit table entries 206/207 once per 2560 pixels before the
			// rest is coded.
			for (i = 1; i <= (SrcBitsInRun / 2560); i++) 
			{
				AddToDest(destByteArray, CCITTEncodingTables.WhiteValue[206], CCITTEncodingTables.WhiteLength[206]);
				AddToDest(destByteArray, CCITTEncodingTables.WhiteValue[207], CCITTEncodingTables.WhiteLength[207]);
			}
			
			int extraBits = SrcBitsInRun % 2560;

			byte[] lenArray = null;
			byte[] valueArray = null;
			if (SrcBitsAreWhite) 
			{		// bit is white, bit = 1
				lenArray = CCITTEncodingTables.WhiteLength;
				valueArray = CCITTEncodingTables.WhiteValue;
			} 
			else 			// bit is black, bit = 0
			{		
				lenArray = CCITTEncodingTables.BlackLength;
				valueArray = CCITTEncodingTables.BlackValue;
			}

			if (extraBits >= 64) 
			{
				// Picks the makeup code for multiples of 64, e.g. 200 pixels uses index (63+3)*2 =
				// 132 and leaves 8 as the terminating run.
				int lengthPosition = ((63 + (extraBits/64)) * 2);
				AddToDest(destByteArray, valueArray[lengthPosition], lenArray[lengthPosition]);
				AddToDest(destByteArray, valueArray[lengthPosition + 1], lenArray[lengthPosition + 1]);
				extraBits = extraBits % 64;
			}

			// Each run length has two table slots, at 2n and 2n+1; a zero-length slot is skipped
			// by AddToDest.
			int pos = (extraBits * 2);
			AddToDest(destByteArray, valueArray[pos], lenArray[pos]);
			AddToDest(destByteArray, valueArray[pos + 1], lenArray[pos + 1]);
		}

		private void AddToDest(byte[] destByteArray, byte ByteToAdd, int NumBitsToUse)
		{
			if (NumBitsToUse == 0)
				return;

			int cur_bit = 0;
			// The code bits are left-aligned in ByteToAdd and shifted to the free bit position;
			// DestBitOffset 7 means the current byte is empty.
			cur_bit = ByteToAdd >> (7 - DestBitOffset);			// this value will be between 0 and 255
			destByteArray[DestByteOffset] = (byte)(destByteArray[DestByteOffset] | cur_bit);
			DestBitOffset = DestBitOffset - NumBitsToUse;
			if ( DestBitOffset < 0 )
			{						// DestBitBytes is -3
				// DestByte = 8 + -3 = 5
				DestBitOffset = DestBitOffset + 8;
				DestByteOffset = DestByteOffset + 1;
				if (DestBitOffset < 7)
				{				// carry the remaining bits into the next byte
					// Carries the low bits that did not fit into the next byte, which is reset
					// before the next code is ORed into it.
					int overFlowBits = ByteToAdd << (NumBitsToUse - (7 - DestBitOffset)); 
					destByteArray[DestByteOffset] = (byte)(overFlowBits);
				} 
				else 
				{
					destByteArray[DestByteOffset] = 0; 
				}
			}
			return;
		}
#endregion functions used in EncodeScanLine
		
		private byte GetSrcBit(int BitOffset, byte Byt)
		{
			return (byte)((Byt & pow[BitOffset]) / pow[BitOffset]);
		}
		
		private static void InitPowArray()
		{
			pow = new byte[8];
			for (int i = 0; i <= 7; i++)
			{
				pow[i] = (byte) Math.Pow(2, i);
			}
		}
		
		public static void Initialize()
		{
			InitPowArray();
			IsInitialized = true;
		}
		#endregion Private methods
		
		private int Width;
		private int Height;

		private byte[] DestByteArray;
		private int DestByteOffset;
		private int DestBitOffset;
		private byte[] allWhiteScanLine;
		private int allWhiteScanLineLen = -1;
		private int EncodedByteCount;
		private static bool IsInitialized;
		
		private static byte[] pow;
	}
}
