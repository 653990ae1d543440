/*
 * Turns media samples into decoded audio bytes and BMP images through native player and viewer
 * objects, and pools the byte buffers that hold those images. The audio decoder and the two video
 * decoders each keep one native session, and the audio and MPEG video decoders reopen theirs when
 * a sample shows a changed format. The video decoders wrap the native pixel output in a BMP file
 * header inside a buffer from their own BufferRecycler. The MPEG video decoder asks a shared
 * GPUUnitManager for a decoding unit, which sets the color space and bitrate it opens with. Each
 * decoder must be closed to release its native object and, for video, stop its recycler's timer.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using atscommon;
using atstiming;

namespace telnotro
{
    public class DataState
    {
        public int datasize = 0;
    }

    /// <summary>
    /// One pooled byte array with its capacity (buffermaxsize), the size last requested
    /// (buffersize), the time it was last handed out and a count of holders; BufferRecycler reuses
    /// or drops it only while the count is 0.
    /// </summary>
    public class BufferState
    {
        public int bufferrefcount = 0;
        public int buffermaxsize = 0;
        public int buffersize = 0;
        public long buffertimestamp = 0;
        public byte[] bufferdata = null;

        /// <summary>
        /// A holder that keeps a buffer across later GetBuffer calls raises the count so the
        /// recycler skips it; the interlocked change keeps concurrent holders on different threads
        /// from losing an update.
        /// </summary>
        public void AddRef() 
        {
            System.Threading.Interlocked.Increment(ref bufferrefcount);
        }

        /// <summary>
        /// Must pair with one AddRef; once the count is back to 0 the buffer can be reused by
        /// GetBuffer or dropped by the reclaim timer.
        /// </summary>
        public void RemoveRef() 
        {
            System.Threading.Interlocked.Decrement(ref bufferrefcount);
        }
    }

    /// <summary>
    /// Pool of BufferState objects owned by one decoder: GetBuffer reuses a free buffer that is
    /// large enough or adds a new one, and a timer drops free buffers left idle too long.
    /// </summary>
    public class BufferRecycler
    {
        /// <summary>
        /// Period of the reclaim timer in milliseconds, also the idle limit compared against
        /// timestamp differences divided by 10000.
        /// </summary>
        private const int RECLAIMINTERVAL = 8000;

        private MainTimer globaltimer;
        /// <summary>
        /// When true, every GetBuffer call first clears all reference counts, so the pool treats
        /// each earlier buffer as free.
        /// </summary>
        private bool issynchronous;

        private List<BufferState> bufferlist = new List<BufferState>();
        /// <summary>
        /// Used as a lock: created signaled so the first WaitOne passes, and each WaitOne is
        /// matched by Set, serializing GetBuffer with the timer callback that runs on a thread-pool
        /// thread.
        /// </summary>
        private AutoResetEvent bufferhandle = new AutoResetEvent(true);

        private Timer reclaimtimer;

        public BufferRecycler(MainTimer timer, bool synchronous)
        {
            globaltimer = timer;
            issynchronous = synchronous;

            // The first reclaim run comes one interval after construction and then repeats at that
            // interval until Close.
            reclaimtimer = new Timer(reclaimtimerwork, null, RECLAIMINTERVAL, RECLAIMINTERVAL);
        }

        /// <summary>
        /// Stops and disposes the timer; buffers already handed out keep their arrays, and a second
        /// call does nothing because the field is null by then.
        /// </summary>
        public void Close()
        {
            reclaimtimer?.Change(Timeout.Infinite, Timeout.Infinite);
            reclaimtimer?.Dispose();
            reclaimtimer = null;
        }

        /// <summary>
        /// Returns a buffer whose bufferdata holds at least size bytes; the array is not cleared,
        /// so bytes past what the caller writes keep old contents, and the first free buffer in
        /// list order wins even if it is much larger.
        /// </summary>
        public BufferState GetBuffer(int size)
        {
            BufferState found = null;

            bufferhandle.WaitOne();

            // In this mode a buffer returned by the previous call can be given out again by the
            // next one, so its holder must be done with it before asking again.
            if (issynchronous)
            {
                bufferlist.ForEach((BufferState buffer) =>
                {
                    buffer.bufferrefcount = 0;
                });
            }

            for (int ii = 0; ii < bufferlist.Count; ii++)
            {
                if (bufferlist[ii].bufferrefcount == 0 && bufferlist[ii].buffermaxsize >= size)
                {
                    found = bufferlist[ii];
                    found.buffersize = size;
                    // Refreshing the timestamp on reuse makes the idle time checked by the reclaim
                    // timer count from the latest handout.
                    found.buffertimestamp = globaltimer.GetRelativeTimeStamp();
                    break;
                }
            }

            if (found == null)
            {
                // Capacity is the next 1024 boundary above size: 2500 gives 1024 + 1024*2 = 3072,
                // an exact multiple such as 2048 still gets an extra block (3072), and 0 gives
                // 1024.
                found = new BufferState { buffermaxsize = 1024 + 1024 * (size / 1024), buffersize = size, buffertimestamp = globaltimer.GetRelativeTimeStamp() };
                found.bufferdata = new byte[found.buffermaxsize];
                bufferlist.Add(found);
            }

            bufferhandle.Set();

            return found;
        }

        /// <summary>
        /// Drops buffers with count 0 whose timestamp difference divided by 10000 exceeds
        /// RECLAIMINTERVAL: a difference of 90,000,000 gives 9000 &gt; 8000 and the buffer is
        /// removed, while 80,000,000 gives exactly 8000 and it stays.
        /// </summary>
        private void reclaimtimerwork(object state)
        {
            // Read before waiting for the lock, so a buffer handed out while the callback waits
            // carries a newer timestamp, a negative difference, and is kept.
            long timestamp = globaltimer.GetRelativeTimeStamp();

            bufferhandle.WaitOne();

            bufferlist.RemoveAll((BufferState buffer) =>
            {
                return (buffer.bufferrefcount == 0 && (timestamp - buffer.buffertimestamp) / 10000 > RECLAIMINTERVAL);
            });

            bufferhandle.Set();
        }
    }

    /// <summary>
    /// Keeps one native audio player session matching the current subtype and sample size, and
    /// returns the decoded bytes for each sample.
    /// </summary>
    public class AudioMPEGDecoder
    {
        private AudioMPEGPlayer audioplayer;

        /// <summary>
        /// Subtype and data size the session was opened for; both are 0 after closecore, so the
        /// next sample with a nonzero subtype forces an open.
        /// </summary>
        private short audiosubtype = 0;
        private int audiosamplesize = 0;
        /// <summary>
        /// True only when the last audioplayer.Open returned 0; while false, DecodeAudioSample
        /// returns null.
        /// </summary>
        private bool audiostatus = false;

        /// <summary>
        /// Reused output array, replaced only when the decoded size changes, so the array returned
        /// by one call is overwritten by the next call of the same size.
        /// </summary>
        private byte[] decodeddata = null;

        public AudioMPEGDecoder()
        {
            audioplayer = new AudioMPEGPlayer();
        }

        /// <summary>
        /// Closes the session and clears the tracked format before disposing the player.
        /// </summary>
        public void Close()
        {
            closecore();

            audioplayer.Dispose();
        }

        /// <summary>
        /// Returns null when no session is open or the player produced no bytes; the sample's first
        /// 28 bytes are skipped, and the rest goes to the player with the sample's flags and
        /// absolute timestamp.
        /// </summary>
        public byte[] DecodeAudioSample(MediaSample sample)
        {
            bool flag = false;

            if (sample.mediasubtype != audiosubtype)
            {
                flag = true;
            }

            // A size change reopens the player for every subtype outside the AACPROFESSIONAL1 to
            // AACPROFESSIONAL19 range, while a subtype change reopens in all cases.
            if (sample.datasize != audiosamplesize)
            {
                if (sample.mediasubtype < (short)SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL1 || sample.mediasubtype > (short)SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL19)
                {
                    flag = true;
                }
            }

            if (flag)
            {
                closecore();

                audiosubtype = sample.mediasubtype;
                audiosamplesize = sample.datasize;

                // If opencore fails or the subtype is unknown, audiostatus stays false but the
                // subtype and size are kept, so later samples with the same values return null
                // without another open attempt.
                opencore();
            }

            if (!audiostatus)
            {
                return null;
            }

            long pointerdata = 0;
            int pointersize = 0;

            // pointerdata receives an address in native memory that is copied into a managed array
            // just below.
            audioplayer.RenderMPEGAudioSampleDec(sample.flags, sample.samplebuffer, sample.datasize - 28, 28, sample.absolutetimestamp, ref pointerdata, ref pointersize);
            if (pointersize == 0)
            {
                return null;
            }

            if (decodeddata == null || decodeddata.Length != pointersize)
            {
                decodeddata = new byte[pointersize];
            }

            System.Runtime.InteropServices.Marshal.Copy(new IntPtr(pointerdata), decodeddata, 0, pointersize);

            return decodeddata;
        }

        /// <summary>
        /// Maps the subtype to a player type code and opens the player; subtypes not listed return
        /// early and leave audiostatus false.
        /// </summary>
        private void opencore()
        {
            int audiotype;

            switch ((SAMPLEAUDIOSUBTYPE)(audiosubtype))
            {
                case SAMPLEAUDIOSUBTYPE.MPEG2I:
                case SAMPLEAUDIOSUBTYPE.MPEG2I51:
                    audiotype = 495;
                    break;
                case SAMPLEAUDIOSUBTYPE.MPEG3:
                case SAMPLEAUDIOSUBTYPE.MPEG351:
                    audiotype = 496;
                    break;
                case SAMPLEAUDIOSUBTYPE.AAC:
                case SAMPLEAUDIOSUBTYPE.AAC51:
                    audiotype = 751;
                    break;
                case SAMPLEAUDIOSUBTYPE.AAC2:
                case SAMPLEAUDIOSUBTYPE.AAC251:
                    audiotype = 1007;
                    break;
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL1:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL2:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL3:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL4:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL5:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL6:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL7:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL8:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL9:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL10:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL11:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL12:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL13:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL14:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL15:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL16:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL17:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL18:
                case SAMPLEAUDIOSUBTYPE.AACPROFESSIONAL19:
                    audiotype = 255;
                    break;
                case SAMPLEAUDIOSUBTYPE.FLAC:
                    audiotype = 10005;
                    break;
                default:
                    return;
            }

            // Every type except the AACPROFESSIONAL group's 255 passes audiosamplesize - 28 to
            // Open, e.g. 4124 for a 4152-byte sample, while the group passes 0.
            var sampledataoffset = audiotype != 255 ? audiosamplesize - 28 : 0;

            var playerindex = audioplayer.Open(audiotype, audiosubtype, sampledataoffset, 1);
            audiostatus = playerindex == 0;
        }

        /// <summary>
        /// Also clears the tracked subtype and size, so the next DecodeAudioSample sees a change
        /// and reopens.
        /// </summary>
        private void closecore()
        {
            audioplayer.Close();

            audiosubtype = 0;
            audiosamplesize = 0;
            audiostatus = false;
        }
    }

    /// <summary>
    /// Decodes MJPEG frames through a native viewer opened once at construction and returns either
    /// the raw native pointers or a BMP file in a pooled buffer.
    /// </summary>
    public class VideoMJPEGDecoder
    {
        private VideoMJPEGViewer videoviewer;

        private BufferRecycler bufferrecycler;

        public VideoMJPEGDecoder(MainTimer timer, bool isbuffersynchronous)
        {
            bufferrecycler = new BufferRecycler(timer, isbuffersynchronous);

            videoviewer = new VideoMJPEGViewer();
            videoviewer.Open(0);
        }

        public void Close()
        {
            videoviewer.Close();
            videoviewer.Dispose();

            bufferrecycler.Close();
        }

        /// <summary>
        /// Passes the sample from byte 28 on, with length mediasize - 28, and the viewer fills
        /// width and height; a PointerState left at its zero default means nothing was decoded.
        /// </summary>
        public PointerState DecodeSamplePointer(MediaSample sample, ref int width, ref int height)
        {
            var state = new PointerState();

            long pointerinfo = 0;
            long pointerdata = 0;
            int datasize = 0;

            videoviewer.RenderMJPEGSampleDec1Flip(sample.samplebuffer, sample.mediasize - 28, 28, 0, ref width, ref height, ref pointerinfo, ref pointerdata, ref datasize, 0);
            if (datasize == 0)
            {
                return state;
            }

            state.infopointer = new IntPtr(pointerinfo);
            state.datapointer = new IntPtr(pointerdata);
            state.datasize = datasize;

            return state;
        }

        /// <summary>
        /// Returns null when no frame was decoded; otherwise the buffer's first filesize bytes form
        /// a full BMP file, e.g. 921,600 pixel bytes give 14 + 40 + 921,600 = 921,654 with the
        /// pixels starting at offset 54.
        /// </summary>
        public BufferState DecodeSampleBitmap(MediaSample sample, ref int width, ref int height)
        {
            PointerState pointerstate = DecodeSamplePointer(sample, ref width, ref height);
            if (pointerstate.infopointer == IntPtr.Zero)
            {
                return null;
            }

            int filesize = Constants.BITMAPFILEHEADERSIZE + Constants.BITMAPINFOHEADERSIZE + pointerstate.datasize;
            int bitsoffset = Constants.BITMAPFILEHEADERSIZE + Constants.BITMAPINFOHEADERSIZE;

            BufferState state = bufferrecycler.GetBuffer(filesize);

            state.bufferdata[0] = 0x42; // B
            state.bufferdata[1] = 0x4D; // M

            state.bufferdata[6] = 0x00; // RESERVED1
            state.bufferdata[7] = 0x00; // RESERVED1
            state.bufferdata[8] = 0x00; // RESERVED2
            state.bufferdata[9] = 0x00; // RESERVED2

            System.Buffer.BlockCopy(BitConverter.GetBytes(filesize), 0, state.bufferdata, 2, sizeof(int)); // SIZE
            System.Buffer.BlockCopy(BitConverter.GetBytes(bitsoffset), 0, state.bufferdata, 10, sizeof(int)); // OFFSETTOBITS

            // The info header is copied right after the 14-byte file header, and the pixels follow
            // at bitsoffset.
            System.Runtime.InteropServices.Marshal.Copy(pointerstate.infopointer, state.bufferdata, Constants.BITMAPFILEHEADERSIZE, Constants.BITMAPINFOHEADERSIZE);
            System.Runtime.InteropServices.Marshal.Copy(pointerstate.datapointer, state.bufferdata, bitsoffset, pointerstate.datasize);

            return state;
        }
    }

    /// <summary>
    /// Decodes video of the type id fixed at construction through a native viewer that is opened on
    /// a keyframe whose media type differs from the current one, after a decoding unit has been
    /// chosen through the GPU manager.
    /// </summary>
    public class VideoMPEGDecoder
    {
        private VideoMPEGViewer videoviewer;

        /// <summary>
        /// Media type the viewer was opened with; its mediatypeid is fixed at construction and
        /// survives resets, and mediaseries 0 marks that nothing is open.
        /// </summary>
        private BaseMediaType currentmediatype;
        /// <summary>
        /// Frame size reported by the viewer's last successful open; 0 until then and after
        /// resetvariables.
        /// </summary>
        private int nativewidth = 0;
        private int nativeheight = 0;
        /// <summary>
        /// 0 means waiting for a keyframe: non-keyframes are dropped until a keyframe with a
        /// parseable media type sets it to 1.
        /// </summary>
        private int mpegstatusex = 0;

        private BufferRecycler bufferrecycler;

        // shared //

        private GPUUnitManager gpumanager;

        private int optionusegpu;
        private int optionhighfps;
        private int optiongpuwidth;
        private int optiongpuheight;
        private int optioncudaindex;
        private bool optionrgbonly = false;
        private bool optionkeepongpu = false;

        /// <summary>
        /// Passed to Open3; configureH264 sets 0 and configureH265 sets 0 or 1 by the chosen unit,
        /// while configureMJPG leaves the last value.
        /// </summary>
        private int colorspace = 0;
        /// <summary>
        /// Set only by configureH265 when rgbonly is on and the unit code is I; nothing in this
        /// class sets it back, so every later DecodeSamplePointer returns an empty state.
        /// </summary>
        private bool decodingblocked = false;

        public VideoMPEGDecoder(MainTimer timer, bool isbuffersynchronous, GPUUnitManager manager, int videotypeid, int usegpu, int highfps, int gpuwidth, int gpuheight, int cudaindex, bool rgbonly, bool keepongpu, bool forcecpu = false)
        {
            bufferrecycler = new BufferRecycler(timer, isbuffersynchronous);

            gpumanager = manager;

            currentmediatype = new BaseMediaType { mediatypeid = videotypeid };
            // forcecpu turns usegpu into 0, which shuts the GPU paths of configureH264 and of a
            // test configureMJPG, but not of configureH265 or a non-test configureMJPG.
            optionusegpu = forcecpu ? 0 : usegpu;
            optionhighfps = highfps;
            optiongpuwidth = gpuwidth;
            optiongpuheight = gpuheight;
            optioncudaindex = cudaindex;
            optionrgbonly = rgbonly;
            optionkeepongpu = keepongpu;

            // Created here but opened only in opencore, on the first usable keyframe.
            videoviewer = new VideoMPEGViewer();
        }

        public void Close()
        {
            videoviewer.Close();
            videoviewer.Dispose();

            resetvariables();

            bufferrecycler.Close();
        }

        /// <summary>
        /// Runs the MJPG unit choice in test mode and opens nothing; the result is true only when a
        /// unit was chosen and the manager reported at least 20054016, since with no unit the value
        /// stays 10000000.
        /// </summary>
        public bool TryConfigureMJPG(int videowidth, int videoheight)
        {
            int dummybitrate = 10000000;

            configureMJPG(videowidth, videoheight, ref dummybitrate, true);

            return dummybitrate >= 20054016;
        }

        /// <summary>
        /// Returns a zeroed state when decoding is blocked, the sample's video type differs from
        /// this decoder's, no keyframe has been seen or the viewer output nothing; width and height
        /// are read only for type 1 and, once the render call runs, set to the native size.
        /// </summary>
        public PointerState DecodeSamplePointer(MediaSample sample, int orientation, ref int width, ref int height)
        {
            var state = new PointerState();

            if (decodingblocked)
            {
                return state;
            }

            // Every sample starts with 28 header bytes, and a keyframe adds its media type's data
            // offset on top.
            int videooffset = 28;
            int videotypeid = (int)MediaSample.GetVideoType(sample.mediasubtype);
            if (videotypeid != currentmediatype.mediatypeid)
            {
                return state;
            }

            if (mpegstatusex == 0)
            {
                if (!sample.videokeyframe)
                {
                    return state;
                }
            }

            if (sample.videokeyframe)
            {
                BaseMediaType mediatype;
                if (videotypeid != 1)
                {
                    // Parsed from the bytes after the 28-byte header; MakeDeep is called on it
                    // only when it is about to be stored as currentmediatype.
                    mediatype = BaseMediaType.FromDataShallow(videotypeid, sample.samplebuffer, 28);
                }
                else
                {
                    // For type 1 the media type is built from the caller's width and height rather
                    // than from the sample, and the sample's flags are overwritten with 0x0111 for
                    // the render call.
                    mediatype = BaseMediaType.FromVideoType(SAMPLEVIDEOTYPE.MJPG, width, height);
                    sample.flags = 0x0111;
                }

                if (mediatype == null)
                {
                    // A keyframe whose type cannot be parsed sends the decoder back to waiting for
                    // a keyframe.
                    mpegstatusex = 0;
                    return state;
                }

                videooffset += mediatype.GetSampleDataOffset();
                mpegstatusex = 1;

                bool isdifferent = false;

                // mediaseries 0 means no type is open yet, after construction or a reset, so the
                // first parsed keyframe always opens the viewer.
                if (currentmediatype.mediaseries == 0)
                {
                    isdifferent = true;
                }
                else
                {
                    isdifferent = currentmediatype.IsDifferentFrom(mediatype);
                }

                if (isdifferent)
                {
                    videoviewer.Close();

                    // Runs before the new type is stored, so Reset clears the old type object, not
                    // the new one; mpegstatusex is set back to 1 afterwards because the reset
                    // cleared it.
                    resetvariables();

                    mediatype.MakeDeep();
                    currentmediatype = mediatype;

                    mpegstatusex = 1;

                    opencore();

                    // After a reopen the config bytes are skipped as well, e.g. a data offset of
                    // 40 and a 32-byte config give a start of 28 + 40 - 32 = 36.
                    videooffset -= currentmediatype.mediaconfigsize;
                }
            }

            long pointerinfo = 0;
            long pointerdata = 0;
            int datasize = 0;

            videoviewer.RenderMPEGVideoSampleDec1(sample.flags, sample.samplebuffer, sample.mediasize - videooffset, videooffset, orientation, ref pointerinfo, ref pointerdata, ref datasize);
            
            // Set from the last open even when no frame is output, and 0 if Open3 failed.
            width = nativewidth;
            height = nativeheight;

            if (datasize == 0)
            {
                return state;
            }
            
            state.infopointer = new IntPtr(pointerinfo);
            state.datapointer = new IntPtr(pointerdata);
            state.datasize = datasize;

            return state;
        }

        /// <summary>
        /// Uses orientation 0; see the overload below.
        /// </summary>
        public BufferState DecodeSampleBitmap(MediaSample sample, ref int width, ref int height)
        {
            return decodebitmap(sample, 0, ref width, ref height);
        }

        /// <summary>
        /// The bitmap with its rows top-down when orientation is not 0 (a negative height in the
        /// info header).
        /// </summary>
        public BufferState DecodeSampleBitmap(MediaSample sample, int orientation, out int width, out int height)
        {
            width = 0;
            height = 0;
            return decodebitmap(sample, orientation, ref width, ref height);
        }

        /// <summary>
        /// Same BMP wrapping as VideoMJPEGDecoder.DecodeSampleBitmap: 54 header bytes followed by
        /// datasize pixel bytes, in a pooled buffer requested at exactly filesize.
        /// </summary>
        private BufferState decodebitmap(MediaSample sample, int orientation, ref int width, ref int height)
        {
            PointerState pointerstate = DecodeSamplePointer(sample, orientation, ref width, ref height);
            if (pointerstate.infopointer == IntPtr.Zero)
            {
                return null;
            }

            int filesize = Constants.BITMAPFILEHEADERSIZE + Constants.BITMAPINFOHEADERSIZE + pointerstate.datasize;
            int bitsoffset = Constants.BITMAPFILEHEADERSIZE + Constants.BITMAPINFOHEADERSIZE;

            BufferState state = bufferrecycler.GetBuffer(filesize);

            state.bufferdata[0] = 0x42; // B
            state.bufferdata[1] = 0x4D; // M

            state.bufferdata[6] = 0x00; // RESERVED1
            state.bufferdata[7] = 0x00; // RESERVED1
            state.bufferdata[8] = 0x00; // RESERVED2
            state.bufferdata[9] = 0x00; // RESERVED2

            System.Buffer.BlockCopy(BitConverter.GetBytes(filesize), 0, state.bufferdata, 2, sizeof(int)); // SIZE
            System.Buffer.BlockCopy(BitConverter.GetBytes(bitsoffset), 0, state.bufferdata, 10, sizeof(int)); // OFFSETTOBITS

            System.Runtime.InteropServices.Marshal.Copy(pointerstate.infopointer, state.bufferdata, Constants.BITMAPFILEHEADERSIZE, Constants.BITMAPINFOHEADERSIZE);
            System.Runtime.InteropServices.Marshal.Copy(pointerstate.datapointer, state.bufferdata, bitsoffset, pointerstate.datasize);

            return state;
        }

        /// <summary>
        /// Builds config data from currentmediatype and opens the viewer: series 1 holds compressed
        /// config data, series 100 a short form (subtype, width, height) that is expanded with the
        /// bitrate chosen during unit selection, and any other series opens with no config data.
        /// </summary>
        void opencore()
        {
            byte[] buffersource = null;

            var buffermediatypesize = 0;

            int videowidth = 0;
            int videoheight = 0;

            switch (currentmediatype.mediaseries)
            {
                case 1:
                    {
                        buffersource = cStreamCompress.Decompress(currentmediatype.mediatypedata, 0, ref buffermediatypesize);
                        break;
                    }

                case 100:
                    {
                        SAMPLEVIDEOTYPE long_subtype = default(SAMPLEVIDEOTYPE);

                        int short_videowidth = 0;
                        int short_videoheight = 0;
                        // Default kept when configureH264 or configureMJPG chooses no unit;
                        // configureH265 always replaces it.
                        int short_videobitrate = 10000000;

                        cCommon.ParseShortMediaTypeData(currentmediatype.mediatypedata, ref long_subtype, ref short_videowidth, ref short_videoheight);

                        switch (long_subtype)
                        {
                            case SAMPLEVIDEOTYPE.MPEG4:
                                configureH264(short_videowidth, short_videoheight, ref short_videobitrate);
                                break;

                            case SAMPLEVIDEOTYPE.MPEG4HEVC:
                                configureH265(short_videowidth, short_videoheight, ref short_videobitrate);
                                break;

                            case SAMPLEVIDEOTYPE.MJPG:
                                configureMJPG(short_videowidth, short_videoheight, ref short_videobitrate, false);
                                break;
                        }

                        buffermediatypesize = cCommon.CreateLongMediaTypeData(ref buffersource, long_subtype, short_videowidth, short_videoheight, short_videobitrate);
                        break;
                    }
            }

            var decoderindex = videoviewer.Open3(0, currentmediatype.mediatypeid, colorspace, buffersource, buffermediatypesize, ref videowidth, ref videoheight);
            // Keeps the config array reachable until Open3 has returned, since the viewer receives
            // it through native code.
            System.GC.KeepAlive(buffersource);

            // On failure nativewidth and nativeheight stay 0 while currentmediatype stays set, so
            // the same type is not retried until a keyframe with a different type arrives.
            if (decoderindex < 0)
            {
                return;
            }

            nativewidth = videowidth;
            nativeheight = videoheight;
        }

        /// <summary>
        /// Clears the open media type and native size but keeps mediatypeid, which
        /// DecodeSamplePointer compares against each sample; colorspace and decodingblocked are
        /// left as they are.
        /// </summary>
        void resetvariables()
        {
            mpegstatusex = 0;

            int videotypeid = currentmediatype.mediatypeid;

            currentmediatype.Reset();

            currentmediatype.mediatypeid = videotypeid;

            nativewidth = 0;
            nativeheight = 0;
        }

        // helper functions

        void configureH264(int videowidth, int videoheight, ref int bitrate)
        {
            int unitmode = 0;
            int useroptions = 0;
            int usertype = 1;
            int userindex = 0;

            bool valid = false;

            colorspace = 0;

            // && binds tighter than ||, so a unit is sought when usegpu is 1 with highfps 1, or
            // when usegpu is 2; usegpu 1 with highfps 0 skips it and leaves the bitrate at its
            // default.
            if (optionusegpu == 1 && optionhighfps == 1 || optionusegpu == 2)
            {
                // Either dimension reaching its threshold is enough: a 1920x800 frame with
                // thresholds 1280x1080 qualifies by width.
                if (videowidth >= optiongpuwidth || videoheight >= optiongpuheight)
                {
                    GPUUnit gpuunit;

                    if (optioncudaindex == -1)
                    {
                        gpuunit = gpumanager.GetUnitDynamic(SAMPLEVIDEOTYPE.MPEG4, false, new string[] { "C", "A" });
                    }
                    else
                    {
                        gpuunit = gpumanager.GetUnitStatic(SAMPLEVIDEOTYPE.MPEG4, "C", optioncudaindex);
                    }

                    if (gpuunit.unitcode == "I")
                    {
                        unitmode = 0;
                    }
                    else if (gpuunit.unitcode == "C")
                    {
                        unitmode = 2;
                        useroptions = gpuunit.unitoptions;
                        userindex = gpuunit.unitindex;

                        if (optionkeepongpu)
                        {
                            // keepongpu adds the value 8 to the options for C units only; A units
                            // never get it.
                            useroptions |= 8;
                        }

                        valid = true;
                    }
                    else if (gpuunit.unitcode == "A")
                    {
                        unitmode = 3;
                        useroptions = gpuunit.unitoptions;
                        userindex = gpuunit.unitindex;

                        valid = true;
                    }
                }
            }

            if (valid)
            {
                bitrate = gpumanager.GetBitrateForDecoder(unitmode, useroptions, usertype, userindex);
            }
        }

        void configureH265(int videowidth, int videoheight, ref int bitrate)
        {
            // Unlike configureH264, the GPU options and frame size are not checked here; a unit
            // and its bitrate are always requested.
            int unitmode = 1;
            int useroptions = 0;
            int usertype = 1;
            int userindex = 0;

            GPUUnit gpuunit;

            if (optioncudaindex == -1)
            {
                // With rgbonly the dynamic pick is limited to codes C and A; otherwise null is
                // passed.
                gpuunit = gpumanager.GetUnitDynamic(SAMPLEVIDEOTYPE.MPEG4HEVC, false, (optionrgbonly ? new string[] { "C", "A" } : null));
            }
            else
            {
                gpuunit = gpumanager.GetUnitStatic(SAMPLEVIDEOTYPE.MPEG4HEVC, "C", optioncudaindex);
            }

            if (gpuunit.unitcode == "I")
            {
                if (optionrgbonly)
                {
                    decodingblocked = true;
                }

                colorspace = 0;

                unitmode = 1;
                useroptions = gpuunit.unitoptions;
                userindex = gpuunit.unitindex;
            }
            else if (gpuunit.unitcode == "C")
            {
                colorspace = 1;

                unitmode = 2;
                useroptions = gpuunit.unitoptions;
                userindex = gpuunit.unitindex;

                if (optionkeepongpu)
                {
                    useroptions |= 8;
                }
            }
            else if (gpuunit.unitcode == "A")
            {
                colorspace = 1;

                unitmode = 3;
                useroptions = gpuunit.unitoptions;
                userindex = gpuunit.unitindex;
            }

            // Runs for every code, including one other than I, C or A, which asks with unitmode 1
            // and zero options.
            bitrate = gpumanager.GetBitrateForDecoder(unitmode, useroptions, usertype, userindex);
        }

        /// <summary>
        /// With test true it applies the same usegpu, highfps and size checks as configureH264 and
        /// passes test to GetUnitDynamic; with test false it skips those checks. C units use
        /// unitmode 2 and A units 3, both with 2 added to the options.
        /// </summary>
        void configureMJPG(int videowidth, int videoheight, ref int bitrate, bool test)
        {
            int unitmode = 2;
            int useroptions = 0;
            int usertype = 1;
            int userindex = 0;

            bool valid = false;

            // The !test terms make both conditions true when opening for real.
            if (optionusegpu == 1 && optionhighfps == 1 || (optionusegpu == 2 || !test))
            {
                if (videowidth >= optiongpuwidth || videoheight >= optiongpuheight || !test)
                {
                    GPUUnit gpuunit;

                    if (optioncudaindex == -1)
                    {
                        gpuunit = gpumanager.GetUnitDynamic(SAMPLEVIDEOTYPE.MJPG, test, new string[] { "C", "A" });
                    }
                    else
                    {
                        gpuunit = gpumanager.GetUnitStatic(SAMPLEVIDEOTYPE.MJPG, "C", optioncudaindex);
                    }


                    if (gpuunit.unitcode == "C")
                    {
                        useroptions = gpuunit.unitoptions;
                        useroptions |= 2;
                        userindex = gpuunit.unitindex;

                        if (optionkeepongpu)
                        {
                            useroptions |= 8;
                        }

                        valid = true;
                    }
                    else if (gpuunit.unitcode == "A")
                    {
                        unitmode = 3;
                        useroptions = gpuunit.unitoptions;
                        useroptions |= 2;
                        userindex = gpuunit.unitindex;

                        valid = true;
                    }
                }
            }

            // With no C or A unit the bitrate is left unchanged, e.g. the caller's 10000000.
            if (valid)
            {
                bitrate = gpumanager.GetBitrateForDecoder(unitmode, useroptions, usertype, userindex);
            }
        }
    }

    public static class Constants
    {
        public const int MAXMEDIATYPELENGTH = 4096;
        /// <summary>
        /// BMP header sizes: a 14-byte file header and a 40-byte info header, giving 54 bytes
        /// before the pixels.
        /// </summary>
        public const int BITMAPFILEHEADERSIZE = 14;
        public const int BITMAPINFOHEADERSIZE = 40;
    }

    /// <summary>
    /// Result of a decode: pointers into native memory plus a byte count; a default value has
    /// IntPtr.Zero pointers, which callers test to mean no frame.
    /// </summary>
    public struct PointerState
    {
       public IntPtr infopointer;
       public IntPtr datapointer;
       public int   datasize;
    }
}
