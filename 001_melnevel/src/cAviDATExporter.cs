/*
 * Exports a range of recorded samples from a paired media (.dat) and index (.dax) file into an AVI
 * through the Video for Windows API, with audio either interleaved in the AVI or written to a
 * separate wave file. PreloadExport must run first: it opens both files and decodes the first
 * video sample to fix the frame size and pixel format that every later frame must match. It also
 * learns the audio subtype and rate. Export then starts a worker thread that builds the AVI
 * streams and reports setup success back through a handshake. The worker walks the index, decoding
 * frames, drawing masks and a timestamp if asked, and writing one frame per frame interval.
 * Progress and the final result arrive through events, and Close cancels a running export and
 * releases the decoders.
 */
using System;
using System.Threading;
using System.Drawing;
using System.IO;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.Threading.Tasks;
using atscommon;
using telnotro;
using atsobservercommon;

namespace melnevel
{
	/// <summary>
	/// An instance carries one export at a time: PreloadExport opens the inputs and sets
	/// preloadflag, Export clears it and hands the open streams to the worker thread, and the
	/// worker closes them when it finishes.
	/// </summary>
	public class cAviDATExporter
	{
		/// <summary>
		/// Both extensions are appended to the base path given to PreloadExport; the index file
		/// holds one 8-byte offset per sample, read with BitConverter.ToInt64, pointing into the
		/// media file.
		/// </summary>
		private const string MEDIAEXTENSION = ".dat";
		private const string INDEXEXTENSION = ".dax";
		private const int UNSYNCAUDIOSAMPLEDATASIZE = 240;

		/// <summary>
		/// audiooutput is derived from the output path in Export and is only written when
		/// includeaudio is 2.
		/// </summary>
		private string videooutput;
		private string audiooutput;

		private FileStream mediastream;
		private FileStream indexstream;
		/// <summary>
		/// Separate wave file for includeaudio 2, opened on the first matching audio sample rather
		/// than at setup.
		/// </summary>
		private FileStream audiostream;

		/// <summary>
		/// Size and pixel format of the first decoded frame; createcompression declares them as the
		/// stream format, and writebitmap drops any later frame that differs in any of them.
		/// </summary>
		private int firstwidth;
		private int firstheight;
		private int firstframesize;
		private short firstbitsperpixel;
		private PixelFormat firstformat;

		/// <summary>
		/// Subtype of the preloaded audio sample and the rate chosen for it; a rate of 0, when no
		/// audio sample was preloaded, disables all audio handling in the worker.
		/// </summary>
		private SAMPLEAUDIOSUBTYPE firstaudiosubtype;
		private int firstaudiosamplerate;

		/// <summary>
		/// avifile is the output file, streamhandle its raw video stream, compressedstreamhandle
		/// the codec wrapper that frames are written to, and audiostreamhandle the optional PCM
		/// stream; closeavifile releases them.
		/// </summary>
		private Native.AVISTREAMINFO aviinfo;
		private IntPtr streamhandle;
		private IntPtr compressedstreamhandle;
		private IntPtr audiostreamhandle;
		private IntPtr avifile;

		/// <summary>
		/// Next AVI frame position; writebitmap advances it only after a successful write, so
		/// written frames stay contiguous.
		/// </summary>
		private int framecounter;

		/// <summary>
		/// Index entry numbers, not byte offsets: entry n lies at byte n*8 of the index file.
		/// lastindex is inclusive.
		/// </summary>
		private int firstvideoindex;
		private int firstaudioindex;
		private int lastindex;

		/// <summary>
		/// exportrunning is true while the worker is past setup; exportstarted stays true
		/// afterwards so Close still releases the decoders once the worker has ended.
		/// </summary>
		private bool exportrunning;
		private bool exportstarted;

		private bool preloadflag;
		/// <summary>
		/// 0 means no audio, 1 an audio stream inside the AVI, 2 a separate wave file. audiocode
		/// tracks that file: 0 not created yet, 1 open, -1 creation failed and not retried.
		/// </summary>
		private int includeaudio;
		private int audiocode;
		/// <summary>
		/// Byte position of the wave data size field, patched by closeavifile.
		/// </summary>
		private int audiodataoffset;
		/// <summary>
		/// Count of PCM blocks written, silent fill blocks included; multiplied by audiopcmdatasize
		/// it gives the audio timeline used for gap filling and the final data size.
		/// </summary>
		private int audioframecounterex;
		/// <summary>
		/// Byte length of the first decoded audio block; 0 until one is decoded, and later blocks
		/// of another length are dropped.
		/// </summary>
		private int audiopcmdatasize;
		/// <summary>
		/// includedate is the corner code for renderdatetime, or -1 for no timestamp. datex and
		/// datey cache the text position; Export resets them to -1 so the first frame computes it.
		/// </summary>
		private int includedate;
		private Color datecolor;
		private int datesize;
		private int datex;
		private int datey;

		/// <summary>
		/// Duration of one output frame in 100-nanosecond ticks, the unit of the sample timestamps:
		/// 10000000 / 25 = 400000 at 25 fps.
		/// </summary>
		private double frameratelag;

		/// <summary>
		/// breakhandle asks the worker to stop, exitthreadhandle tells Close the worker has
		/// finished, and synchandle releases Export once the worker knows whether setup succeeded.
		/// </summary>
		ManualResetEvent breakhandle = new ManualResetEvent(false);
		ManualResetEvent exitthreadhandle = new ManualResetEvent(false);
		ManualResetEvent synchandle = new ManualResetEvent(false);

		/// <summary>
		/// One decoder per codec family, each keeping its own state across the whole export so
		/// inter frames decode against earlier ones.
		/// </summary>
		VideoMPEGDecoder h264decoder;
		VideoMPEGDecoder h265decoder;
		VideoMPEGDecoder mpeg4decoder;
		AudioMPEGDecoder audiodecoder;

		/// <summary>
		/// Parameters handed from Export to the worker thread; syncresult travels back to Export
		/// once synchandle is set.
		/// </summary>
		private string syncoutput;
		private int syncframerate;
		private uint syncfcchandler;
		private int syncquality;
		private int syncresult;

		/// <summary>
		/// Mask input from SetMasks: one MaskPoint list per mask, searched by timestamp; maskeffect
		/// 0 fills black, 1 pixelates and 2 blurs, and masklevel picks the strength.
		/// </summary>
		private List<MaskPoint>[] maskstore;
		private int maskeffect;
		private int masklevel;
		private bool maskinvert;

		/// <summary>
		/// Exported carries the final result (0 done, -1 cancelled, -2 read, decode or write
		/// error); Progress carries permille from 0 to 1000.
		/// </summary>
		public event Native.NumericEventHandler Exported;
		public event Native.NumericEventHandler Progress;

		public cAviDATExporter()
		{
		}

		/// <summary>
		/// Returns 0 once firstvideoindex points at an unencrypted video key frame whose bitmap has
		/// a supported format and, when firstaudioindex is above -1, at an unencrypted audio sample
		/// of a known subtype. Every failure closes what was opened so far and returns -1.
		/// </summary>
		public int PreloadExport(string input,int firstvideoindex,int firstaudioindex,int lastindex)
		{
			MediaSample decodesample;
			byte[] buffer;
			MemoryStream memory;
			Bitmap bmp;
			BufferState state;
			int apiresult;
			long sampleposition;

			// A pending preload is refused until Export consumes it, so its open streams are not
			// replaced.
			if (preloadflag)
				return -1;

			// Test existence of files
			if (!File.Exists(input + MEDIAEXTENSION))
				return -1;
			if (!File.Exists(input + INDEXEXTENSION))
				return -1;

			// Open the file streams
			try
			{
				mediastream = new FileStream(input + MEDIAEXTENSION, FileMode.Open, FileAccess.Read, FileShare.Read);
			}
			catch(Exception)
			{
				return -1;
			}
			try
			{
				indexstream = new FileStream(input + INDEXEXTENSION, FileMode.Open, FileAccess.Read, FileShare.Read);
			}
			catch (Exception)
			{
				safefileclose(mediastream);
				return -1;
			}

			this.firstvideoindex = firstvideoindex;
			this.firstaudioindex = firstaudioindex;
			this.lastindex = lastindex;

			// Read the first video frame
			byte[] bufferpos = new byte[8];
			byte[] headerdata = new byte[28];

			try
			{
				// Entry n of the index is read from byte n*8; entry 5, for example, sits at byte
				// 40 and gives the sample's offset in the media file.
				indexstream.Seek(firstvideoindex * 8, SeekOrigin.Begin);
				apiresult = indexstream.Read(bufferpos, 0, 8);
			}
			catch (Exception)
			{
				apiresult = 0;
			}

			if (apiresult < 8)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				return -1;
			}

			sampleposition = BitConverter.ToInt64(bufferpos, 0);

			try
			{
				mediastream.Seek(sampleposition, SeekOrigin.Begin);
				// Every sample starts with a 28-byte header; MediaSample.FromHeader parses it, and
				// the payload is read into samplebuffer after those 28 bytes.
				apiresult = mediastream.Read(headerdata, 0, 28);
			}
			catch (Exception)
			{
				apiresult = 0;
			}

			if (apiresult < 28)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				return -1;
			}

			decodesample =MediaSample.FromHeader(headerdata, SAMPLEMEDIATYPE.UNKNOWN, 1);
			if(decodesample == null)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				return -1;
			}

			try
			{
				// specialdatasize counts the header too, so only the remainder is read; the stream
				// already sits just after the header.
				apiresult = mediastream.Read(decodesample.samplebuffer, 28, decodesample.specialdatasize - 28);
			}
			catch (Exception)
			{
				apiresult = 0;
			}

			if (apiresult < decodesample.specialdatasize - 28)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				return -1;
			}

			// Type, key-frame and encryption checks come after the payload read, and each failure
			// closes both input files.
			if(decodesample.mediatype != SAMPLEMEDIATYPE.VIDEO)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				return -1;
			}

			// Decoding must start from a key frame, since the decoders hold no earlier picture to
			// predict from.
			if(!cCommon.IsKeyFrame(decodesample.mediasubtype))
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				return -1;
			}

			if(decodesample.encryptionstatus > 0)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				return -1;
			}

			// The decoders are created here and kept for the worker thread, so every failure path
			// below also closes them.
			h264decoder = new VideoMPEGDecoder(galvefen.globaltimer, true, galvefen.gpumanager, 3, 0, 1, galvefen.atslocal.gpusize.Width, galvefen.atslocal.gpusize.Height, -1, false, false);
			h265decoder = new VideoMPEGDecoder(galvefen.globaltimer, true, galvefen.gpumanager, 4, galvefen.atslocal.usegpu, 1, galvefen.atslocal.gpusize.Width, galvefen.atslocal.gpusize.Height, -1, false, false);
			mpeg4decoder = new VideoMPEGDecoder(galvefen.globaltimer, true, galvefen.gpumanager, 2, 0, 0, 0, 0, -1, false, false);

			buffer = null;
			// MJPEG payloads are image files that Bitmap reads directly, so they skip decoding;
			// other subtypes are decoded, and the result is copied out of the decoder's buffer
			// state.
			if (decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEJPEG)
			{
				buffer = decodesample.samplebuffer;
			}
			else
			{
				state = null;
				int bufferwidth = 0;
				int bufferheight = 0;
				if(decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.AVC || decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.AVCEXTENSIBLE)
				{
					state = h264decoder.DecodeSampleBitmap(decodesample, 0, out bufferwidth, out bufferheight);
				}
				else if (decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.HEVC || decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.HEVCEXTENSIBLE)
				{
					state = h265decoder.DecodeSampleBitmap(decodesample, 0, out bufferwidth, out bufferheight);
				}
				else if (decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEG4INTS || decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEG4XDIVX)
				{
					state = mpeg4decoder.DecodeSampleBitmap(decodesample, 0, out bufferwidth, out bufferheight);
				}

				if (state != null)
				{
					buffer = new byte[state.buffersize];
					Buffer.BlockCopy(state.bufferdata, 0, buffer, 0, state.buffersize);
				}
			}

			if(buffer == null)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				closedecoders();
				return -1;
			}

			if (decodesample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEJPEG)
			{
				// The JPEG bytes start after the 28-byte header inside samplebuffer.
				memory = new MemoryStream(buffer, 28, decodesample.specialdatasize - 28);
			}
			else
			{
				memory = new MemoryStream(buffer);
			}

			try
			{
				// The first frame is loaded only to learn its width, height and pixel format.
				bmp = new Bitmap(memory);
			}
			catch (Exception)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				memory.Close();
				closedecoders();
				return -1;
			}

			firstwidth = bmp.Width;
			firstheight = bmp.Height;
			firstformat = bmp.PixelFormat;
			firstframesize = 0;
			// 8bpp indexed frames are redrawn as 32bpp RGB, as the worker also does for later
			// frames; 24 and 32 bpp formats pass, and any other format fails the preload.
			switch (bmp.PixelFormat)
			{
				case PixelFormat.Format8bppIndexed:
					bmp = convertbitmap(bmp, PixelFormat.Format32bppRgb,true);
					firstformat = bmp.PixelFormat;
					firstbitsperpixel = 32;
					break;
				case PixelFormat.Format24bppRgb:
					firstbitsperpixel = 24;
					break;
				case PixelFormat.Format32bppArgb:
				case PixelFormat.Format32bppPArgb:
				case PixelFormat.Format32bppRgb:
					firstbitsperpixel = 32;
					break;
				default:
					safefileclose(mediastream);
					safefileclose(indexstream);
					bmp.Dispose();
					memory.Close();
					closedecoders();
					return -1;
			}

			bmp.Dispose();
			memory.Close();

			// Read the first audio sample data
			if (firstaudioindex > -1)
			{
				try
				{
					indexstream.Seek(firstaudioindex * 8, SeekOrigin.Begin);
					apiresult = indexstream.Read(bufferpos, 0, 8);
				}
				catch (Exception)
				{
					apiresult = 0;
				}

				if (apiresult < 8)
				{
					safefileclose(mediastream);
					safefileclose(indexstream);
					closedecoders();
					return -1;
				}

				sampleposition = BitConverter.ToInt64(bufferpos, 0);

				try
				{
					mediastream.Seek(sampleposition, SeekOrigin.Begin);
					apiresult = mediastream.Read(headerdata, 0, 28);
				}
				catch (Exception)
				{
					apiresult = 0;
				}

				if (apiresult < 28)
				{
					safefileclose(mediastream);
					safefileclose(indexstream);
					closedecoders();
					return -1;
				}

				decodesample = MediaSample.FromHeader(headerdata, SAMPLEMEDIATYPE.UNKNOWN, 1);
				if (decodesample == null)
				{
					safefileclose(mediastream);
					safefileclose(indexstream);
					closedecoders();
					return -1;
				}

				if (decodesample.encryptionstatus > 0)
				{
					safefileclose(mediastream);
					safefileclose(indexstream);
					closedecoders();
					return -1;
				}

				try
				{
					apiresult = mediastream.Read(decodesample.samplebuffer, 28, decodesample.specialdatasize - 28);
				}
				catch (Exception)
				{
					apiresult = 0;
				}

				if (apiresult < decodesample.specialdatasize - 28)
				{
					safefileclose(mediastream);
					safefileclose(indexstream);
					closedecoders();
					return -1;
				}

				if (decodesample.mediatype != SAMPLEMEDIATYPE.AUDIO)
				{
					safefileclose(mediastream);
					safefileclose(indexstream);
					closedecoders();
					return -1;
				}

				firstaudiosubtype = (SAMPLEAUDIOSUBTYPE)decodesample.mediasubtype;
				// The rate assumed for the decoded 16-bit mono PCM of each subtype; an unlisted
				// subtype fails the whole preload.
				switch (firstaudiosubtype)
				{
					case SAMPLEAUDIOSUBTYPE.PCM8:
					case SAMPLEAUDIOSUBTYPE.PCM10:
					case SAMPLEAUDIOSUBTYPE.PCM16:
					case SAMPLEAUDIOSUBTYPE.IEEE8:
					case SAMPLEAUDIOSUBTYPE.IEEE16:
					case SAMPLEAUDIOSUBTYPE.IEEE24:
					case SAMPLEAUDIOSUBTYPE.IEEE32:
					case SAMPLEAUDIOSUBTYPE.ALAW:
					case SAMPLEAUDIOSUBTYPE.MULAW:
					case SAMPLEAUDIOSUBTYPE.G726RAW:
					case SAMPLEAUDIOSUBTYPE.G726TS:
					case SAMPLEAUDIOSUBTYPE.G711ALAW:
					case SAMPLEAUDIOSUBTYPE.G711MULAW:
					case SAMPLEAUDIOSUBTYPE.ULAW:
						firstaudiosamplerate = 8000;
						break;
					case SAMPLEAUDIOSUBTYPE.IEEE64:
					case SAMPLEAUDIOSUBTYPE.IEEE96:
					case SAMPLEAUDIOSUBTYPE.IEEE128:
					case SAMPLEAUDIOSUBTYPE.IEEE192:
					case SAMPLEAUDIOSUBTYPE.IMAADPCM:
					case SAMPLEAUDIOSUBTYPE.GSM610EX:
						firstaudiosamplerate = 16000;
						break;
					case SAMPLEAUDIOSUBTYPE.PCM24:
					case SAMPLEAUDIOSUBTYPE.PCM32:
					case SAMPLEAUDIOSUBTYPE.PCM40:
					case SAMPLEAUDIOSUBTYPE.PCM48:
					case SAMPLEAUDIOSUBTYPE.PCM56:
					case SAMPLEAUDIOSUBTYPE.PCM64:
						firstaudiosamplerate = 32000;
						break;
					case SAMPLEAUDIOSUBTYPE.AAC:
						firstaudiosamplerate = 44100;
						break;
					case SAMPLEAUDIOSUBTYPE.MP3:
						firstaudiosamplerate = 48000;
						break;
					default:
						safefileclose(mediastream);
						safefileclose(indexstream);
						closedecoders();
						return -1;
				}
			}

			// The streams, decoders and first-frame data stay set for Export or Close.
			preloadflag = true;
			return 0;
		}
		/// <summary>
		/// Inverted, the effect covers the frame outside the masks' rectangles while one is set.
		/// </summary>
		public void SetMasks(List<MaskPoint>[] store, int effect, int level, bool invert = false)
		{
			// The lists are kept by reference and read on the worker thread for every frame; a
			// null store leaves frames unmasked.
			maskstore = store;
			maskeffect = effect;
			masklevel = level;
			maskinvert = invert;
		}
		/// <summary>
		/// Returns the worker's setup result: 0 once the AVI file, video stream, codec and optional
		/// audio stream exist, -1 on any setup failure or when no preload is pending. The export
		/// itself continues on the worker and ends with the Exported event.
		/// </summary>
		public int Export(uint fcchandler, int quality, int framerate, string output, int includeaudio, int includedate, Color datecolor, int datesize)
		{
			if (!preloadflag)
				return -1;
			// The preload is consumed even if setup then fails, because the worker closes the
			// input streams on every setup failure.
			preloadflag = false;

			// Special corection; the masks' pixelate and blur need 32 bpp as well
			if ((fcchandler == 1145656920u || maskstore != null) && firstformat == PixelFormat.Format24bppRgb)
			{
				firstformat = PixelFormat.Format32bppRgb;
				firstbitsperpixel = 32;
			}

			// Setup outputs
			videooutput = output;
			// The text after the last dot is replaced: "clip.avi" gives "clip.wav"; a path without
			// a dot gives just "wav".
			audiooutput = output.Substring(0, output.LastIndexOf(".") + 1) + "wav";

			// Remove old results
			safefiledelete(videooutput);
			// The old wave file is removed even when this export writes no audio.
			safefiledelete(audiooutput);

			// Calculate frame rate
			frameratelag = 10000000.0 / framerate;

			// Setup the new exporter thread
			syncoutput = output;
			syncframerate = framerate;
			syncfcchandler = fcchandler;
			syncquality = quality;

			this.includeaudio = includeaudio;
			audiocode = 0;

			this.includedate = includedate;
			this.datecolor = datecolor;
			this.datesize = datesize;

			framecounter = 0;
			audioframecounterex = 0;
			datex = -1;
			datey = -1;

			// All three events are reset before the thread starts, so signals left by an earlier
			// run can neither release Export early nor stop the new worker.
			breakhandle.Reset();
			exitthreadhandle.Reset();
			synchandle.Reset();
			Thread thread = new Thread(exporterthreadwork);
			thread.Start();
			// syncresult is written before synchandle is set, so the value read after this wait is
			// the worker's setup result.
			synchandle.WaitOne();

			return syncresult;
		}

		/// <summary>
		/// Works in any state: it closes a pending preload, cancels a running export and waits for
		/// the worker, then releases the audio and video decoders if an export got past setup.
		/// </summary>
		public int Close()
		{
			if(preloadflag)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				closedecoders();
			}

			if(exportrunning)
			{
				// The worker polls breakhandle once per index entry it reads ahead, finishes with
				// result -1 and sets exitthreadhandle after its own cleanup.
				breakhandle.Set();
				exitthreadhandle.WaitOne();
			}

			if (exportstarted)
			{
				if (audiodecoder != null)
				{
					audiodecoder.Close();
				}

				closedecoders();
			}

			return 0;
		}

		protected virtual void OnExported(Native.NumericEventArgs e)
		{
			Exported?.Invoke(this, e);
		}
		protected virtual void OnProgress(Native.NumericEventArgs e)
		{
			Progress?.Invoke(this, e);
		}

		/// <summary>
		/// Close errors are swallowed; a null stream only throws inside the try.
		/// </summary>
		private void safefileclose(FileStream filestream)
		{
			try
			{
				filestream.Close();
			}
			catch (Exception)
			{
			}
		}

		private void safefiledelete(string path)
		{
			if(File.Exists(path))
			{
				try
				{
					File.Delete(path);
				}
				catch (Exception)
				{
				}
			}
		}

		/// <summary>
		/// Runs the export on its own thread. Setup failures close the inputs and decoders and
		/// report -1 through syncresult. After setup it releases Export and walks the index from
		/// firstvideoindex to lastindex, writing frames at a fixed interval, and ends with
		/// OnExported and exitthreadhandle.
		/// </summary>
		private void exporterthreadwork()
		{
			int apiresult;

			// Begin the exporting procedure
			apiresult = createavifile(syncoutput);
			if (apiresult != 0)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				closedecoders();
				syncresult = -1;
				synchandle.Set();
				return;
			}

			apiresult = createvideostream(syncframerate, firstwidth, firstheight);
			if (apiresult != 0)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				closedecoders();
				syncresult = -1;
				synchandle.Set();
				return;
			}

			apiresult = createcompression(syncfcchandler, syncquality);
			if (apiresult != 0)
			{
				safefileclose(mediastream);
				safefileclose(indexstream);
				closedecoders();
				syncresult = -1;
				synchandle.Set();
				return;
			}

			// The audio decoder exists for both audio modes; the AVI audio stream is made only in
			// mode 1 and only when a preloaded audio rate exists.
			if (includeaudio > 0)
			{
				audiodecoder = new AudioMPEGDecoder();
			}

			if (includeaudio == 1 && firstaudiosamplerate > 0)
			{
				apiresult = createaudiostream();
				if(apiresult != 0)
				{
					safefileclose(mediastream);
					safefileclose(indexstream);
					closedecoders();
					audiodecoder.Close();
					syncresult = -1;
					synchandle.Set();
					return;
				}
			}
			
			exportrunning = true;
			exportstarted = true;
			syncresult = 0;
			synchandle.Set();

			int lastprogress = -1;
			int result = 0;
			int width;
			int height;
			// currentindex is the entry of the sample most recently read; after this first seek,
			// reading goes on sequentially because each 8-byte read advances indexstream.
			int currentindex = firstvideoindex;
			byte[] bufferpos = new byte[8];
			byte[] headerdata = new byte[28];
			MemoryStream memory = null;
			Bitmap bmp = null;

			Native.NumericEventArgs ex=new Native.NumericEventArgs();

			try
			{
				indexstream.Seek(currentindex * 8, SeekOrigin.Begin);
				apiresult = indexstream.Read(bufferpos, 0, 8);
			}
			catch (Exception)
			{
				apiresult = 0;
			}

			if (apiresult < 8)
			{
				result = -2;					
			}
			else
			{
				long sampleposition = BitConverter.ToInt64(bufferpos, 0);

				try
				{
					mediastream.Seek(sampleposition, SeekOrigin.Begin);
					apiresult = mediastream.Read(headerdata, 0, 28);
				}
				catch (Exception)
				{
					apiresult = 0;
				}

				if (apiresult < 28)
				{
					result = - 2;
				}
				else
				{
					MediaSample sample = MediaSample.FromHeader(headerdata, SAMPLEMEDIATYPE.UNKNOWN, 1);
					if(sample == null)
					{
						result = -2;
					}
					else if (sample.encryptionstatus > 0)
					{
						result = -2;
					}
					else
					{
						audiopcmdatasize = 0;

						// basetimestamp is the first video sample's absolute time and every sample
						// time is compared as an offset from it, while currenttimestamp is the
						// output clock, advanced by frameratelag per written frame.
						long nextabsolutetimestamp = sample.absolutetimestamp;
						long nextrelativetimestamp = sample.relativetimestamp;
						long timestamp;
						long absolutetimestamp = 0, relativetimestamp = 0;
						long basetimestamp = sample.absolutetimestamp;
						double currenttimestamp = 0;

						byte[] buffer;
						byte[] emptyaudiobuffer = null;
						BufferState state = null;
						int datatimestampincreased;

						// Each pass writes one output frame. When the clock has reached the
						// pending sample's offset, that sample is decoded into the current bitmap
						// and the index is read ahead; otherwise the previous bitmap is written
						// again. At 25 fps with samples 1000000 ticks apart, clock values 0,
						// 400000 and 800000 repeat the first frame and 1200000 decodes the second.
						do
						{
							if (currenttimestamp>= nextabsolutetimestamp-basetimestamp)
							{
								// Get the image data
								try
								{
									// mediastream still sits just after the pending sample's
									// header, read by the look-ahead below or before this loop, so
									// only the payload is read here.
									apiresult = mediastream.Read(sample.samplebuffer, 28, sample.specialdatasize - 28);
								}
								catch (Exception)
								{
									apiresult = 0;
								}

								if (apiresult < sample.specialdatasize - 28)
								{
									result = -2;
									break;
								}

								// The old bitmap is released only when a new frame replaces it, so
								// it stays available for repeated writes until then.
								if (bmp != null)
								{
									bmp.Dispose();
									bmp = null;
								}
								if (memory != null)
								{
									memory.Close();
									memory = null;
								}

								buffer = null;
								if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEJPEG)
								{
									buffer = sample.samplebuffer;
								}
								else
								{
									state = null;
									if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.AVC || sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.AVCEXTENSIBLE)
									{
										state = h264decoder.DecodeSampleBitmap(sample, 0, out width, out height);
									}
									else if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.HEVC || sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.HEVCEXTENSIBLE)
									{
										state = h265decoder.DecodeSampleBitmap(sample, 0, out width, out height);
									}
									else if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEG4INTS || sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEG4XDIVX)
									{
										state = mpeg4decoder.DecodeSampleBitmap(sample, 0, out width, out height);
									}

									if (state != null)
									{
										buffer = state.bufferdata;
									}
								}
								if (buffer == null)
								{
									result = -2;
									break;
								}

								if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEJPEG)
								{
									memory = new MemoryStream(buffer, 28, sample.specialdatasize - 28);
								}
								else
								{
									// Decoded frames are read straight from the decoder's buffer,
									// limited to buffersize, without a copy.
									memory = new MemoryStream(buffer, 0, state.buffersize);
								}

								try
								{
									bmp = new Bitmap(memory);
								}
								catch (Exception)
								{
									result = -2;
									break;
								}
								// Frames are converted to match firstformat: indexed frames always
								// to 32 bpp, 24 bpp frames only when Export promoted the stream to
								// 32 bpp.
								if (bmp.PixelFormat == PixelFormat.Format8bppIndexed)
								{
									bmp = convertbitmap(bmp, PixelFormat.Format32bppRgb, true);
								}
								if (bmp.PixelFormat == PixelFormat.Format24bppRgb && firstformat == PixelFormat.Format32bppRgb)
								{
									bmp = convertbitmap(bmp, PixelFormat.Format32bppRgb, true);
								}
								// A negative relative timestamp supplies the displayed time as its
								// negation; otherwise the absolute time is shown. Masks always
								// follow the absolute time.
								if (nextrelativetimestamp >= 0)
								{
									timestamp = nextabsolutetimestamp;
								}
								else
								{
									timestamp = -nextrelativetimestamp;
								}

								if(maskstore!=null)
								{
									rendermasks(bmp, nextabsolutetimestamp);
								}

								if (includedate > -1)
								{
									renderdatetime(bmp, timestamp, includedate, datecolor);
								}
								// Rotate180FlipX is a vertical flip; it turns the top-down GDI+
								// rows into the bottom-up order of the positive-height
								// BITMAPINFOHEADER from createcompression, after masks and text
								// are drawn.
								bmp.RotateFlip(RotateFlipType.Rotate180FlipX);

								// Load next samples
								do
								{
									// The inner loop reads entries forward until a video sample
									// that is not behind the clock. Audio met on the way is
									// written per includeaudio, and video behind the clock is
									// decoded without display so the decoders keep their
									// references. A zero-timeout wait only polls the cancel flag.
									bool mustbreak = breakhandle.WaitOne(0, false);
									if (mustbreak)
									{
										result = -1;
										break;
									}

									// At the end of the range currentindex is pushed past
									// lastindex, so the outer loop ends after writing the current
									// frame.
									if (currentindex >= lastindex)
									{
										currentindex++;
										result = 0;
										break;
									}

									try
									{
										apiresult = indexstream.Read(bufferpos, 0, 8);
									}
									catch (Exception)
									{
										apiresult = 0;
									}

									if (apiresult < 8)
									{
										result = -2;
										break;
									}

									sampleposition = BitConverter.ToInt64(bufferpos, 0);

									try
									{
										mediastream.Seek(sampleposition, SeekOrigin.Begin);
										apiresult = mediastream.Read(headerdata, 0, 28);
									}
									catch (Exception)
									{
										apiresult = 0;
									}

									if (apiresult < 28)
									{
										result = -2;
										break;
									}

									sample = MediaSample.FromHeader(headerdata, SAMPLEMEDIATYPE.UNKNOWN, 1);
									if(sample == null)
									{
										result = -2;
										break;
									}
									if (sample.encryptionstatus > 0)
									{
										result = -2;
										break;
									}

									absolutetimestamp = sample.absolutetimestamp;
									relativetimestamp = sample.relativetimestamp;

									// Only audio of the preloaded subtype is used; other audio
									// falls through to the check below and is skipped.
									if (sample.mediatype == SAMPLEMEDIATYPE.AUDIO && sample.mediasubtype == (int)firstaudiosubtype && firstaudiosamplerate > 0)
									{
										switch (includeaudio)
										{
											case 0:
												break;
											case 1:
												try
												{
													apiresult = mediastream.Read(sample.samplebuffer, 28, sample.specialdatasize - 28);
												}
												catch (Exception)
												{
													apiresult = 0;
												}

												if (apiresult < sample.specialdatasize - 28)
												{
													result = -2;
													break;
												}

												if (audiopcmdatasize > 0)
												{
													// Gap filling. Each decoded block of 16-bit mono
													// at firstaudiosamplerate lasts audiopcmdatasize *
													// 5000000 / firstaudiosamplerate ticks. For
													// example, a 320-byte block at 8000 Hz lasts 20 ms,
													// which is 200000 ticks. If the sample lies 3 blocks
													// later than the blocks written so far, 3 silent
													// blocks are written first.
													long audiodelay = absolutetimestamp - basetimestamp - (long)audioframecounterex * audiopcmdatasize * 5000000L / firstaudiosamplerate;
													// audiodelay is how far this sample lies beyond the
													// audio already written; integer division rounds the
													// missing block count down, so a gap shorter than
													// one block writes nothing.
													long emptyaudiosample = audiodelay * firstaudiosamplerate / (audiopcmdatasize * 5000000L);
													if (emptyaudiosample > 0)
													{
														// emptyaudiobuffer also receives each decoded block
														// below, so it is zeroed again whenever silence is
														// needed.
														if (emptyaudiobuffer == null)
														{
															emptyaudiobuffer = new byte[audiopcmdatasize];
														}
														for (int u = 0; u < audiopcmdatasize; u++)
														{
															emptyaudiobuffer[u] = 0;
														}
													}
													for (int u = 0; u < emptyaudiosample; u++)
													{
														apiresult = Native.AVIStreamWrite(audiostreamhandle, audioframecounterex, 1,
															emptyaudiobuffer, audiopcmdatasize, 0, IntPtr.Zero, IntPtr.Zero);
														audioframecounterex++;
													}
												}

												// The decoded block must match the length of the
												// first one, which fixed audiopcmdatasize; a null or
												// different-length result is dropped and nothing is
												// written for this sample.
												apiresult = -1;
												emptyaudiobuffer = audiodecoder.DecodeAudioSample(sample);
												if(emptyaudiobuffer != null)
												{
													if(audiopcmdatasize == 0)
													{
														audiopcmdatasize = emptyaudiobuffer.Length;
														apiresult = 0;
													}
													else if(audiopcmdatasize == emptyaudiobuffer.Length)
													{
														apiresult = 0;
													}
												}
												if (apiresult != 0)
												{
													break;
												}

												// Audio goes to its own sample position in the AVI
												// audio stream, counted apart from video frame
												// positions.
												apiresult = Native.AVIStreamWrite(audiostreamhandle, audioframecounterex, 1,
													emptyaudiobuffer, audiopcmdatasize, 0, IntPtr.Zero, IntPtr.Zero);
												audioframecounterex++;
												break;
											case 2:
												// The wave file is created on the first usable audio
												// sample; a failure sets audiocode to -1, so audio
												// is skipped for the rest of the export.
												if (audiocode == 0)
												{
													apiresult = createaudiofile();
													if (apiresult == 0)
													{
														audiocode = 1;
													}
													else
													{
														audiocode = -1;
													}
												}

												if (audiocode > 0)
												{
													try
													{
														apiresult = mediastream.Read(sample.samplebuffer, 28, sample.specialdatasize - 28);
													}
													catch (Exception)
													{
														apiresult = 0;
													}

													if (apiresult < sample.specialdatasize - 28)
													{
														result = -2;
													}
													else
													{
														// Same gap filling as mode 1, but silent blocks go
														// to the wave file through writeaudiosample, which
														// also advances audioframecounterex.
														if (audiopcmdatasize > 0)
														{
															long audiodelay = absolutetimestamp - basetimestamp - (long)audioframecounterex * audiopcmdatasize * 5000000L / firstaudiosamplerate;
															long emptyaudiosample = audiodelay * firstaudiosamplerate / (audiopcmdatasize * 5000000L);
															if (emptyaudiosample > 0)
															{
																if (emptyaudiobuffer == null)
																{
																	emptyaudiobuffer = new byte[audiopcmdatasize];
																}
																for (int u = 0; u < audiopcmdatasize; u++)
																{
																	emptyaudiobuffer[u] = 0;
																}
															}
															for (int u = 0; u < emptyaudiosample; u++)
															{
																writeaudiosample(emptyaudiobuffer, audiopcmdatasize);
															}
														}

														apiresult = -1;
														emptyaudiobuffer = audiodecoder.DecodeAudioSample(sample);
														if (emptyaudiobuffer != null)
														{
															if (audiopcmdatasize == 0)
															{
																audiopcmdatasize = emptyaudiobuffer.Length;
																apiresult = 0;
															}
															else if (audiopcmdatasize == emptyaudiobuffer.Length)
															{
																apiresult = 0;
															}
														}
														if (apiresult == 0)
														{
															writeaudiosample(emptyaudiobuffer, audiopcmdatasize);
														}
													}
												}
												break;
										}
									}

									// Decode the next video frame
									datatimestampincreased = absolutetimestamp - basetimestamp < currenttimestamp ? 0 : 1;
									// A sample whose offset is behind the clock cannot be shown
									// and reading continues; with the clock at 800000 ticks, a
									// sample at 700000 is passed over.
									if (datatimestampincreased == 0)
									{
										// Only subtype values above MPEJPEG are fed to a decoder
										// here; MJPEG and lower values are passed over without
										// reading their payload.
										if (sample.mediatype == SAMPLEMEDIATYPE.VIDEO && sample.mediasubtype > (int)(SAMPLEVIDEOSUBTYPE.MPEJPEG))
										{
											try
											{
												apiresult = mediastream.Read(sample.samplebuffer, 28, sample.specialdatasize - 28);
											}
											catch (Exception)
											{
												apiresult = 0;
											}

											if (apiresult < sample.specialdatasize - 28)
											{
												result = -2;
												break;
											}

											if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.AVC || sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.AVCEXTENSIBLE)
											{
												state = h264decoder.DecodeSampleBitmap(sample, 0, out width, out height);
											}
											else if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.HEVC || sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.HEVCEXTENSIBLE)
											{
												state = h265decoder.DecodeSampleBitmap(sample, 0, out width, out height);
											}
											else if (sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEG4INTS || sample.mediasubtype == (int)SAMPLEVIDEOSUBTYPE.MPEG4XDIVX)
											{
												state = mpeg4decoder.DecodeSampleBitmap(sample, 0, out width, out height);
											}
										}
									}

									// Progress counts entries after this increment: with
									// firstvideoindex 100 and lastindex 199, reaching 150 gives
									// 1000*50/100 = 500. Only increases are reported.
									currentindex++;

									// Update progress
									int progress = (int)Math.Round(1000.0 * (currentindex - firstvideoindex) / (lastindex - firstvideoindex + 1));
									if (progress > 1000)
									{
										progress = 1000;
									}
									if (progress > lastprogress)
									{
										lastprogress = progress;

										ex.number = lastprogress;
										OnProgress(ex);
									}
								} while (datatimestampincreased == 0 || sample.mediatype==SAMPLEMEDIATYPE.AUDIO);

								// The inner loop ran while the sample was behind the clock or was
								// audio; any nonzero result, cancel or error, ends the export
								// here.
								if (result != 0)
								{
									break;
								}

								// The sample just reached becomes the pending one; its payload is
								// read when the clock gets to it.
								nextabsolutetimestamp = absolutetimestamp;
								nextrelativetimestamp = relativetimestamp;
							}

							// writebitmap returns 0 for a frame of another size or format without
							// writing it, so such frames are dropped instead of failing the
							// export.
							result = writebitmap(bmp);
							if (result != 0)
							{
								result = -2;
								break;
							}

							currenttimestamp += frameratelag;
						} while (currentindex <= lastindex);

						// A successful run ends with a final progress report of 1000 if none was
						// sent.
						if (result == 0)
						{
							if (lastprogress < 1000)
							{
								lastprogress = 1000;

								ex.number = lastprogress;
								OnProgress(ex);
							}
						}
					}
				}
			}
			// Cleanup runs for every outcome after setup: inputs and outputs are closed, and the
			// wave sizes patched, before Exported is raised.
			if (bmp != null)
			{
				bmp.Dispose();
				bmp = null;
			}
			if (memory != null)
			{
				memory.Close();
				memory = null;
			}

			safefileclose(mediastream);
			safefileclose(indexstream);

			closeavifile();
			ex.number = result;
			OnExported(ex);

			// exportrunning is cleared before exitthreadhandle is set, the event Close waits on.
			exportrunning = false;
			exitthreadhandle.Set();
		}

		/// <summary>
		/// AVIFileInit is balanced by AVIFileExit here on failure and by closeavifile otherwise.
		/// </summary>
		private int createavifile(string output)
		{
			int apiresult;

			Native.AVIFileInit();
			apiresult = Native.AVIFileOpen(ref avifile, output, 4097u, IntPtr.Zero);
			if (apiresult != 0)
			{
				Native.AVIFileExit();
			}

			return apiresult;
		}
		/// <summary>
		/// Creates the uncompressed video stream at dwRate/dwScale = framerate/1 frames per second,
		/// with the first frame's size as frame rectangle.
		/// </summary>
		private int createvideostream(int framerate, int width, int height)
		{
			int apiresult;

			aviinfo = new Native.AVISTREAMINFO();
			aviinfo.fccType = Native.mmioStringToFOURCC("vids", 0);
			aviinfo.fccHandler = Native.mmioStringToFOURCC("CVID", 0);
			aviinfo.dwFlags = 0;
			aviinfo.dwCaps = 0;
			aviinfo.wPriority = 0;
			aviinfo.wLanguage = 0;
			aviinfo.dwScale = 1;
			aviinfo.dwRate = (uint)framerate;
			aviinfo.dwStart = 0;
			aviinfo.dwLength = 0;
			aviinfo.dwInitialFrames = 0;
			aviinfo.dwSuggestedBufferSize = 0;
			aviinfo.dwQuality = -1;
			aviinfo.dwSampleSize = 0;
			aviinfo.dwEditCount = 0;
			aviinfo.dwFormatChangeCount = 0;
			aviinfo.szName = new ushort[64];
			aviinfo.rcFrame.top = 0;
			aviinfo.rcFrame.left = 0;
			aviinfo.rcFrame.bottom = height;
			aviinfo.rcFrame.right = width;
			// On failure the file is released and the library exited, leaving the caller only the
			// input streams to close.
			apiresult = Native.AVIFileCreateStream(avifile, ref streamhandle, ref aviinfo);
			if (apiresult != 0)
			{
				Native.AVIFileRelease(avifile);
				Native.AVIFileExit();
			}

			return apiresult;
		}
		/// <summary>
		/// Declares 16-bit mono PCM: dwRate/dwScale is rate*2 bytes per second over 2-byte samples,
		/// so 8000 Hz gives 16000/2 = 8000 samples a second.
		/// </summary>
		private int createaudiostream()
		{
			aviinfo = new Native.AVISTREAMINFO();
			aviinfo.fccType = Native.mmioStringToFOURCC("auds", 0);
			aviinfo.dwScale = 2;
			aviinfo.dwRate = (uint)(firstaudiosamplerate * 2);
			aviinfo.dwQuality = -1;
			aviinfo.dwSampleSize = 2;
			aviinfo.szName = new ushort[64];
			// On failure everything from the earlier setup steps is released, compressed stream
			// before raw stream before file.
			int apiresult = Native.AVIFileCreateStream(avifile, ref audiostreamhandle, ref aviinfo);
			if (apiresult != 0)
			{
				Native.AVIStreamRelease(compressedstreamhandle);
				Native.AVIStreamRelease(streamhandle);
				Native.AVIFileRelease(avifile);
				Native.AVIFileExit();

				return apiresult;
			}

			// The stream format matches the decoded blocks, written as 16-bit mono at the
			// preloaded rate.
			Native.WAVEFORMATEX waveformat = new Native.WAVEFORMATEX();
			waveformat.wFormatTag = 1;
			waveformat.nChannels = 1;
			waveformat.nSamplesPerSec = (uint)firstaudiosamplerate;
			waveformat.nAvgBytesPerSec = (uint)(firstaudiosamplerate * 2);
			waveformat.nBlockAlign = 2;
			waveformat.wBitsPerSample = 16;
			waveformat.cbSize = 0;
			apiresult = Native.AVIStreamSetFormat(audiostreamhandle, 0, ref waveformat, Marshal.SizeOf(waveformat));
			if (apiresult != 0)
			{
				Native.AVIStreamRelease(audiostreamhandle);
				audiostreamhandle = IntPtr.Zero;
				Native.AVIStreamRelease(compressedstreamhandle);
				Native.AVIStreamRelease(streamhandle);
				Native.AVIFileRelease(avifile);
				Native.AVIFileExit();
			}

			return apiresult;
		}
		/// <summary>
		/// Writes a 44-byte PCM wave header with format 1, one channel, the preloaded rate, rate*2
		/// bytes per second, 2-byte blocks and 16 bits; both size fields start as 0 and
		/// closeavifile patches them.
		/// </summary>
		private int createaudiofile()
		{
			int apiresult;

			try
			{
				// Export deleted any older file at this path, so it starts empty when that delete
				// succeeded.
				audiostream = new FileStream(audiooutput, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None);
			}
			catch (Exception)
			{
				return -1;
			}
			
			try
			{
				audiostream.Write(BitConverter.GetBytes(1179011410), 0, 4);
				audiostream.Write(BitConverter.GetBytes(0), 0, 4);
				audiostream.Write(BitConverter.GetBytes(1163280727), 0, 4);
				audiostream.Write(BitConverter.GetBytes(544501094), 0, 4);
				audiostream.Write(BitConverter.GetBytes(16), 0, 4);
				audiostream.Write(BitConverter.GetBytes((short)1), 0, 2);
				audiostream.Write(BitConverter.GetBytes((short)1), 0, 2);
				audiostream.Write(BitConverter.GetBytes(firstaudiosamplerate), 0, 4);
				audiostream.Write(BitConverter.GetBytes(firstaudiosamplerate * 2), 0, 4);
				audiostream.Write(BitConverter.GetBytes((short)2), 0, 2);
				audiostream.Write(BitConverter.GetBytes((short)16), 0, 2);
				audiostream.Write(BitConverter.GetBytes(1635017060), 0, 4);
				// Twelve fields totalling 40 bytes come before the data size field, so
				// audiodataoffset is 40.
				audiodataoffset = (int)(audiostream.Position);
				audiostream.Write(BitConverter.GetBytes(0), 0, 4);

				apiresult = 0;
			}
			catch(Exception)
			{
				apiresult = -1;
			}

			if(apiresult < 0)
			{
				safefileclose(audiostream);
			}

			return apiresult;
		}
		/// <summary>
		/// Wraps the raw stream in a compressed stream using codec fcchandler at the given quality,
		/// then declares the frames the codec receives: first frame size and bits per pixel, with
		/// biSizeImage from firstframesize, which PreloadExport sets to 0.
		/// </summary>
		private int createcompression(uint fcchandler, int quality)
		{
			int apiresult;

			Native.AVICOMPRESSOPTIONS_CLASS options = new Native.AVICOMPRESSOPTIONS_CLASS();
			options.fccType = (uint)Native.streamtypeVIDEO;
			options.lpParms = IntPtr.Zero;
			options.cbParms = 0;
			options.lpFormat = IntPtr.Zero;
			options.cbFormat = 0;
			options.fccHandler = fcchandler;
			options.dwQuality = (uint)quality;
			// The class form of the options is turned into the struct the native call takes.
			Native.AVICOMPRESSOPTIONS options2 = options.ToStruct();
			apiresult = Native.AVIMakeCompressedStream(ref compressedstreamhandle, streamhandle, ref options2, IntPtr.Zero);
			if (apiresult != 0)
			{
				Native.AVIStreamRelease(streamhandle);
				Native.AVIFileRelease(avifile);
				Native.AVIFileExit();
				return apiresult;
			}

			Native.BITMAPINFOHEADER bih = new Native.BITMAPINFOHEADER();
			bih.biSize = Marshal.SizeOf(bih);
			bih.biWidth = firstwidth;
			bih.biHeight = firstheight;
			bih.biPlanes = 1;
			bih.biBitCount = (ushort)firstbitsperpixel;
			bih.biSizeImage = (uint)firstframesize;
			apiresult = Native.AVIStreamSetFormat(compressedstreamhandle, 0, ref bih, bih.biSize);
			if (apiresult != 0)
			{
				Native.AVIStreamRelease(compressedstreamhandle);
				Native.AVIStreamRelease(streamhandle);
				Native.AVIFileRelease(avifile);
				Native.AVIFileExit();
			}

			return apiresult;
		}

		/// <summary>
		/// Writes the locked pixels as one frame at position framecounter; a frame whose size or
		/// format differs from the first returns 0 unwritten and leaves framecounter unchanged.
		/// </summary>
		private int writebitmap(Bitmap bmp)
		{
			if(bmp.Width != firstwidth || bmp.Height != firstheight || bmp.PixelFormat != firstformat)
			{
				return 0;
			}

			BitmapData data = bmp.LockBits(new Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, bmp.PixelFormat);

			// The whole locked buffer, Stride*Height bytes, is written as a single sample.
			int apiresult = Native.AVIStreamWrite(compressedstreamhandle, framecounter, 1, data.Scan0, data.Stride * data.Height, 0, IntPtr.Zero, IntPtr.Zero);
			if (apiresult != 0)
			{
				bmp.UnlockBits(data);
				return apiresult;
			}

			framecounter++;
			bmp.UnlockBits(data);

			return 0;
		}

		/// <summary>
		/// Appends one block to the wave file and counts it, which feeds gap filling and the data
		/// size written at close.
		/// </summary>
		private int writeaudiosample(byte[] audio, int audiolength)
		{
			try
			{
				audiostream.Write(audio, 0, audiolength);
			}
			catch (Exception)
			{
			}

			audioframecounterex++;
			return 0;
		}

		/// <summary>
		/// Finalises outputs. In wave mode the size at byte 4 becomes file length minus 8 and the
		/// data size becomes blocks times block length: 100 blocks of 320 bytes give 32000, a
		/// 32044-byte file and 32036. Then the AVI streams and file are released and the library
		/// exited.
		/// </summary>
		private void closeavifile()
		{
			if (audiocode > 0)
			{
				try
				{
					audiostream.Seek(4, SeekOrigin.Begin);
					audiostream.Write(BitConverter.GetBytes((int)(audiostream.Length) - 8), 0, 4);
					audiostream.Seek(audiodataoffset, SeekOrigin.Begin);
					audiostream.Write(BitConverter.GetBytes(audioframecounterex * audiopcmdatasize), 0, 4);
				}
				catch (Exception)
				{
				}

				try
				{
					audiostream.Close();
				}
				catch (Exception)
				{
				}
			}

			// The audio handle is zeroed after release, so it is not released twice.
			if (audiostreamhandle != IntPtr.Zero)
			{
				Native.AVIStreamRelease(audiostreamhandle);
				audiostreamhandle = IntPtr.Zero;
			}
			Native.AVIStreamRelease(compressedstreamhandle);
			Native.AVIStreamRelease(streamhandle);
			Native.AVIFileRelease(avifile);
			Native.AVIFileExit();
		}

		/// <summary>
		/// Draws the frame time as day.month.year hour:minute:second in local time, reading
		/// timestamp as a file time in 100 ns ticks. The position is computed once from the first
		/// frame's text and reused: location 0 top right, 1 bottom right, 2 bottom left, 3 top
		/// left, each with a margin and clamped at 0.
		/// </summary>
		private void renderdatetime(Bitmap image, long timestamp, int location, Color forecolor)
		{
			DateTime measuretime = DateTime.FromFileTimeUtc(timestamp).ToLocalTime();
			string measuretext = measuretime.Day.ToString() + "." + measuretime.Month.ToString() + "." + measuretime.Year.ToString() + " ";
			measuretext += measuretime.Hour.ToString().PadLeft(2, '0') + ":" + measuretime.Minute.ToString().PadLeft(2,'0') + ":" + measuretime.Second.ToString().PadLeft(2,'0');

			Graphics g = Graphics.FromImage(image);
			g.SmoothingMode = SmoothingMode.HighQuality;
			SolidBrush brush = new SolidBrush(forecolor);
			// datesize is the font size in points, bold Arial.
			Font font = new Font("Arial", datesize, FontStyle.Bold);
			if(datex == -1)
			{
				switch (location)
				{
					case 0:
						// A 1920-wide frame with 300 pixels of text gives x = 1920 - 300 - 20 =
						// 1600.
						datex = image.Width - (int)(g.MeasureString(measuretext, font).Width) - 20;
						if(datex < 0)
						{
							datex = 0;
						}
						datey = 10;
						break;
					case 1:
						datex = image.Width - (int)(g.MeasureString(measuretext, font).Width) - 20;
						if(datex < 0)
						{
							datex = 0;
						}
						datey = image.Height - (int)(font.GetHeight()) - 5;
						if(datey < 0)
						{
							datey = 0;
						}
						break;
					case 2:
						datex = 10;
						datey = image.Height - (int)(font.GetHeight()) - 5;
						if(datey < 0)
						{
							datey = 0;
						}
						break;
					case 3:
						datex = 10;
						datey = 10;
						break;
				}
			}
			g.DrawString(measuretext, font, brush, datex, datey);
			font.Dispose();
			brush.Dispose();
			g.Dispose();
		}

		/// <summary>
		/// Redraws bmp onto a new bitmap of the given format; with autodispose the source is
		/// disposed, so callers must keep only the returned bitmap.
		/// </summary>
		private Bitmap convertbitmap(Bitmap bmp, PixelFormat format, bool autodispose)
		{
			Bitmap newbmp = new Bitmap(bmp.Width, bmp.Height, format);
			Graphics g = Graphics.FromImage(newbmp);
			g.DrawImage(bmp, 0, 0);
			g.Dispose();
			if (autodispose)
			{
				bmp.Dispose();
			}

			return newbmp;
		}

		private void closedecoders()
		{
			h264decoder.Close();
			h265decoder.Close();
			mpeg4decoder.Close();
		}

		/// <summary>
		/// Mask rectangles are in units of 1/100000 of the frame: on a 1920-wide frame an X of
		/// 50000 maps to 960. Long arithmetic keeps width times X from overflowing int.
		/// </summary>
		private Rectangle getabsoluterectangle(Rectangle source, int width, int height)
		{
			Rectangle target = new Rectangle();
			target.X = (int)(((long)width * source.X) / 100000);
			target.Y = (int)(((long)height * source.Y) / 100000);
			target.Width = (int)(((long)width * source.Width) / 100000);
			target.Height = (int)(((long)height * source.Height) / 100000);
			return target;
		}

		/// <summary>
		/// For each mask the rectangle in effect is the one from the last MaskPoint at or before
		/// timestamp, and an empty rectangle means the mask is off. Normal masks get the effect at
		/// once; inverted ones are collected and handled together.
		/// </summary>
		private void rendermasks(Bitmap image, long timestamp)
		{
			List<MaskPoint> maskpoints;
			int foundindex;
			Rectangle maskrectangle;
			Rectangle imagerectangle;
			List<Rectangle> kept = new List<Rectangle>();

			for(int k=0;k<maskstore.Length;k++)
			{
				maskpoints = maskstore[k];
				if(maskpoints==null)
				{
					continue;
				}
				if (maskpoints.Count == 0)
				{
					continue;
				}

				// BinarySearch needs each list ordered as MaskPoint compares; a miss returns the
				// complement of the insertion index. Points at 100, 200, 300 with timestamp 250
				// give ~2, so foundindex = 2 - 1 = 1, the point at 200; a timestamp before 100
				// gives -1 and no mask.
				foundindex = maskpoints.BinarySearch(new MaskPoint() { timestamp = timestamp });
				if (foundindex < 0)
				{
					foundindex = ~foundindex - 1;
				}
				maskrectangle = foundindex < 0 ? Rectangle.Empty : maskpoints[foundindex].mask;

				// Rendering mask
				if (!maskrectangle.IsEmpty)
				{
					imagerectangle = getabsoluterectangle(maskrectangle, image.Width, image.Height);
					if (maskinvert)
					{
						kept.Add(imagerectangle);
					}
					else
					{
						applymaskeffect(image, imagerectangle);
					}
				}
			}

			// inverted: the effect on the whole frame, then the masks' areas drawn back from a copy
			if (kept.Count > 0)
			{
				// original is cloned before the effect so the kept areas can be copied back;
				// SourceCopy replaces pixels instead of blending them.
				using (Bitmap original = (Bitmap)image.Clone())
				using (Graphics maskimage = Graphics.FromImage(image))
				{
					applymaskeffect(image, new Rectangle(Point.Empty, image.Size));
					maskimage.CompositingMode = CompositingMode.SourceCopy;
					foreach (Rectangle area in kept)
					{
						maskimage.DrawImage(original, area, area, GraphicsUnit.Pixel);
					}
				}
			}
		}

		/// <summary>
		/// Any maskeffect value other than 0, 1 or 2 leaves the area unchanged.
		/// </summary>
		private void applymaskeffect(Bitmap image, Rectangle imagerectangle)
		{
			switch (maskeffect)
			{
				case 0:
					using (Graphics maskimage = Graphics.FromImage(image))
					{
						maskimage.SmoothingMode = SmoothingMode.HighSpeed;
						maskimage.FillRectangle(Brushes.Black, imagerectangle);
					}
					break;
				case 1:
					applypixellization(image, imagerectangle, masklevel, true);
					break;
				case 2:
					applyblur(image, imagerectangle, masklevel);
					break;
			}
		}

		/// <summary>
		/// Pixelates area in place, reading 4 bytes per pixel. The area's rows are copied into a
		/// compact buffer, each cell is given one averaged colour, and the rows are copied back.
		/// </summary>
		private void applypixellization(Bitmap image, Rectangle area, int level, bool parallel)
		{
			int imagestep;
			int imagestepoffset;
			int colorwidth;
			int colorheight;
			int cellindex;
			int sumr;
			int sumg;
			int sumb;
			BitmapData bitmapdata;
			int offset;
			Rectangle step;
			Point pick;
			Color[] palette;
			int stride;
			byte[] imagedata;

			// Mono writes a locked part back at the origin too: the whole image is locked, the area read at its offset
			bitmapdata = image.LockBits(new Rectangle(Point.Empty, image.Size), ImageLockMode.ReadWrite, image.PixelFormat);
			IntPtr origin = bitmapdata.Scan0 + area.Y * bitmapdata.Stride + area.X * 4;

			// stride here is the compact buffer's row size, without the locked bitmap's padding.
			stride = (area.Width * 4);
			imagedata = new byte[stride * area.Height];
			for (int k = 0; k < area.Height; k++)
			{
				offset = k * stride;
				Marshal.Copy(origin + k * bitmapdata.Stride, imagedata, offset, stride);
			}

			imagestep = 0;
			// Cell size comes from the area's shorter side divided by 20, 10 or 5 per level and is
			// clamped to 10..150, so other levels get 10. A 400x300 area at level 1 gets 30: 14 by
			// 10 cells, the last column 10 pixels wide.
			int minside = Math.Min(area.Width, area.Height);
			switch(level)
			{
				case 0:
					imagestep = minside / 20;
					break;
				case 1:
					imagestep = minside / 10;
					break;
				case 2:
					imagestep = minside / 5;
					break;
			} 
			if (imagestep<10)
			{
				imagestep = 10;
			}
			if(imagestep > 150)
			{
				imagestep = 150;
			}
			imagestepoffset = imagestep / 3;
			
			colorwidth = (area.Width / imagestep) + (area.Width % imagestep == 0 ? 0 : 1);
			colorheight = (area.Height / imagestep) + (area.Height % imagestep == 0 ? 0 : 1);
			Color[] colordata = new Color[colorwidth * colorheight];
			
			step = new Rectangle(0, 0, imagestep, imagestep);
			pick = new Point();
			palette = new Color[4];
			// Each cell's colour is the mean of four points at one and two thirds of the cell,
			// offsets 10 and 20 for a 30 cell; points past the area's right or bottom edge are
			// clamped by gettargetcolor.
			for (int cy = 0; cy < colorheight; cy++)
			{
				step.Y = cy * imagestep;
				for (int cx = 0; cx < colorwidth; cx++)
				{
					step.X = cx * imagestep;

					pick.Y = step.Y + imagestepoffset;
					pick.X = step.X + imagestepoffset;
					palette[0] = gettargetcolor(imagedata, area.Width, area.Height, pick);

					pick.X += imagestepoffset;
					palette[1] = gettargetcolor(imagedata, area.Width, area.Height, pick);

					pick.Y += imagestepoffset;
					pick.X -= imagestepoffset;
					palette[2] = gettargetcolor(imagedata, area.Width, area.Height, pick);

					pick.X += imagestepoffset;
					palette[3] = gettargetcolor(imagedata, area.Width, area.Height, pick);

					sumr = 0;
					sumg = 0;
					sumb = 0;
					for (int k = 0; k < palette.Length; k++)
						{
						sumr += palette[k].R;
						sumg += palette[k].G;
						sumb += palette[k].B;
					}

					cellindex = cy * colorwidth + cx;
					colordata[cellindex] = Color.FromArgb(sumr / 4, sumg / 4, sumb / 4);
				}
			}

			if (parallel)
			{
				// Each iteration writes only its own row of imagedata and reads colordata, so rows
				// run in parallel. Only B, G and R are replaced; the fourth byte keeps its value.
				Parallel.For(0, area.Height, (int i) =>
				{
					int pospix = i * area.Width * 4;
					int poscy = i / imagestep;
					int poscx;
					int colorindex;
					for (int j = 0; j < area.Width; j++)
					{
						poscx = j / imagestep;
						colorindex = poscy * colorwidth + poscx;

						imagedata[pospix] = colordata[colorindex].B;
						imagedata[pospix + 1] = colordata[colorindex].G;
						imagedata[pospix + 2] = colordata[colorindex].R;

						pospix += 4;
					}
					return;
				});
			}
			else
			{
				for (int i = 0; i < area.Height; i++)
				{
					int pospix = i * area.Width * 4;
					int poscy = i / imagestep;
					int poscx;
					for (int j = 0; j < area.Width; j++)
					{
						poscx = j / imagestep;
						cellindex = poscy * colorwidth + poscx;

						imagedata[pospix] = colordata[cellindex].B;
						imagedata[pospix + 1] = colordata[cellindex].G;
						imagedata[pospix + 2] = colordata[cellindex].R;

						pospix += 4;
					}
				}
			}

			for (int k = 0; k < area.Height; k++)
			{
				offset = k * stride;
				Marshal.Copy(imagedata, offset, origin + k * bitmapdata.Stride, stride);
			}

			image.UnlockBits(bitmapdata);
		}
		/// <summary>
		/// Reads B, G, R at pick from the compact 4-byte buffer; only the upper bounds are clamped,
		/// to the last column and row.
		/// </summary>
		private Color gettargetcolor(byte[] imagedata, int imagewidth, int imageheight, Point pick)
		{
			if (pick.X >= imagewidth)
			{
				pick.X = imagewidth - 1;
			}
			if (pick.Y >= imageheight)
			{
				pick.Y = imageheight - 1;
			}

			int pos = 4 * (pick.Y * imagewidth + pick.X);
			return Color.FromArgb(imagedata[pos + 2], imagedata[pos + 1], imagedata[pos]);
		}

		/// <summary>
		/// Box-blurs area in place with a square window of side imageblurradius around each pixel,
		/// writing to a separate buffer so every average sees unblurred input. The window sum is
		/// updated along a serpentine path, so each step adds the entering line of pixels and
		/// subtracts the leaving one instead of summing the whole window.
		/// </summary>
		private void applyblur(Bitmap image, Rectangle area, int level)
		{
			int imageblurradius;
			BitmapData bitmapdata;
			int offset;
			int stride;
			byte[] imagedata;
			byte[] resultdata;
			Rectangle selection;
			Rectangle effective;
			IntColor totalcolor;
			int direction;
			int blurdivider;
			int minside;

			// Mono writes a locked part back at the origin too: the whole image is locked, the area read at its offset
			bitmapdata = image.LockBits(new Rectangle(Point.Empty, image.Size), ImageLockMode.ReadWrite, image.PixelFormat);
			IntPtr origin = bitmapdata.Scan0 + area.Y * bitmapdata.Stride + area.X * 4;

			// From here, area means coordinates inside the area's copy in imagedata. The window is
			// clipped against it, and the divider shrinks at the edges.
			area.X = 0;
			area.Y = 0;

			stride = (area.Width * 4);
			imagedata = new byte[stride * area.Height];
			for (int k = 0; k < area.Height; k++)
			{
				offset = k * stride;
				Marshal.Copy(origin + k * bitmapdata.Stride, imagedata, offset, stride);
			}

			imageblurradius = 0;
			// Window side: the shorter side divided by 16, 8 or 4, clamped to 10..150; a 160x120
			// area gets 120/16 = 7, raised to 10, at level 0 and 30 at level 2.
			minside = Math.Min(area.Width, area.Height);
			switch (level)
			{
				case 0:
					imageblurradius = minside / 16;
					break;
				case 1:
					imageblurradius = minside / 8;
					break;
				case 2:
					imageblurradius = minside / 4;
					break;
			}
			if (imageblurradius < 10)
			{
				imageblurradius = 10;
			}
			if (imageblurradius > 150)
			{
				imageblurradius = 150;
			}

			resultdata = new byte[imagedata.Length];

			// The window starts around pixel (0,0): side 10 gives (-5,-5,10,10), clipped to
			// (0,0,5,5), so the first pixel averages 25 pixels.
			selection = new Rectangle(-imageblurradius/2, -imageblurradius/2, imageblurradius, imageblurradius);
			effective = selection;
			effective.Intersect(area);
			totalcolor = getareatotal(imagedata, area.Width, area.Height, effective);
			direction = 1;
			for (int v = 0; v < area.Height; v++)
			{
				offset = v * area.Width * 4;
				// Rows scanned right to left start writing at the row's last pixel.
				if (direction == -1)
				{
					offset += area.Width * 4 - 4;
				}
				for (int u = 0; u < area.Width; u++)
				{
					// The divider is the clipped window's pixel count, so edge pixels average only
					// pixels that exist.
					blurdivider = effective.Width * effective.Height;

					int b = totalcolor.B / blurdivider;
					int g = totalcolor.G / blurdivider;
					int r = totalcolor.R / blurdivider;

					if (b > 0xFF)
					{
						b = 0xFF;
					}
					if (g > 0xFF)
					{
						g = 0xFF;
					}
					if (r > 0xFF)
					{
						r = 0xFF;
					}

					resultdata[offset] = (byte)b;
					resultdata[offset + 1] = (byte)g;
					resultdata[offset + 2] = (byte)r;

					// Move the area
					if(u < area.Width - 1)
					{
						selection.X+=direction;
						effective = selection;
						effective.Intersect(area);

						if(direction == 1)
						{
							// After a step right, the column now at the window's right edge enters
							// if inside the area, and the column just left behind, selection.X -
							// 1, is subtracted if it was inside.
							bool leadingroom = selection.Right <= area.Right;
							bool traillingroom = selection.X > 0;
							if(leadingroom)
							{
								IntColor leadingcolor = getrowtotal(imagedata,area.Width,area.Height,effective.Right - 1, effective.Y, effective.Height, 1);
								totalcolor.Add(leadingcolor);
							}
							if(traillingroom)
							{
								IntColor traillingcolor = getrowtotal(imagedata, area.Width, area.Height, effective.X - 1, effective.Y, effective.Height, 1);
								totalcolor.Subtract(traillingcolor);
							}
						}
						else
						{
							// After a step left, column selection.X enters if not negative, and
							// the column left behind, at selection.Right, is subtracted if inside
							// the area.
							bool leadingroom = selection.X >= 0;
							bool traillingroom = selection.Right < area.Right;
							if (leadingroom)
							{
								IntColor leadingcolor = getrowtotal(imagedata, area.Width, area.Height, effective.X, effective.Y, effective.Height, 1);
								totalcolor.Add(leadingcolor);
							}
							if (traillingroom)
							{
								IntColor traillingcolor = getrowtotal(imagedata, area.Width, area.Height, effective.Right, effective.Y, effective.Height, 1);
								totalcolor.Subtract(traillingcolor);
							}
						}
						offset += 4 * direction;
					}
					else
					{
						// At a row end the window moves down one row without moving sideways: the
						// new bottom row enters, the row above leaves, and the direction flips so
						// the next row is scanned back.
						selection.Y+=1;
						effective = selection;
						effective.Intersect(area);

						bool leadingroom = selection.Bottom <= area.Bottom;
						bool traillingroom = selection.Y > 0;
						if(leadingroom)
						{
							IntColor leadingcolor = getrowtotal(imagedata, area.Width, area.Height, effective.X, effective.Bottom - 1, effective.Width,0);
							totalcolor.Add(leadingcolor);
						}
						if(traillingroom)
						{
							IntColor traillingcolor = getrowtotal(imagedata, area.Width, area.Height, effective.X, effective.Y - 1, effective.Width,0);
							totalcolor.Subtract(traillingcolor);
						}

						direction = -direction;
					}
				}
			}

			// Each result row is copied to the area's position in the locked image.
			for (int k = 0; k < area.Height; k++)
			{
				offset = k * stride;
				Marshal.Copy(resultdata, offset, origin + k * bitmapdata.Stride, stride);
			}

			image.UnlockBits(bitmapdata);
		}
		
		/// <summary>
		/// Sums B, G, R over a rectangle of the compact buffer; used once for the starting window.
		/// </summary>
		private IntColor getareatotal(byte[] imagedata, int imagewidth, int imageheight, Rectangle area)
		{
			IntColor total = new IntColor();
			int pospix;
			for(int y=area.Y;y<area.Bottom;y++)
			{
				for(int x=area.X;x<area.Right;x++)
				{
					pospix = (y * imagewidth + x) * 4;
					total.B += imagedata[pospix];
					total.G += imagedata[pospix + 1];
					total.R += imagedata[pospix + 2];
				}
			}
			return total;
		}
		/// <summary>
		/// Sums count pixels from (startx, starty): direction 0 walks right along a row, any other
		/// value walks down a column, matching the window's entering or leaving line.
		/// </summary>
		private IntColor getrowtotal(byte[] imagedata, int imagewidth, int imageheight, int startx, int starty, int count, int direction)
		{
			IntColor total = new IntColor();
			int pospix;
			pospix = (starty * imagewidth + startx)*4;
			for (int speccount = 0; speccount < count; speccount++)
			{
				total.B += imagedata[pospix];
				total.G += imagedata[pospix + 1];
				total.R += imagedata[pospix + 2];

				pospix += direction == 0 ? 4 : imagewidth * 4;
			}
			return total;
		}
	}
}
