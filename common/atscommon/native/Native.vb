Imports System.Runtime.InteropServices

''' <summary>
''' The Video for Windows AVIFile calls and winmm's mmioStringToFOURCC that melnevel's AVI export
''' makes (declared with DllImport where a String goes, so C# passes it by value). Under Mono the dllmap of atscommon.dll.config sends them to stubs/native (libatsnative).
''' </summary>
Public Class Native

    Public Const streamtypeVIDEO As Integer = &H73646976

    Public Class NumericEventArgs
        Inherits EventArgs
        Public number As Integer
    End Class

    Public Delegate Sub NumericEventHandler(sender As Object, e As NumericEventArgs)

    <StructLayout(LayoutKind.Sequential)>
    Public Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    ''' <summary>
    ''' Sequential layout and field order must match the native stream header. CharSet Unicode goes
    ''' with the W entry point of AVIFileCreateStream, so szName is marshalled inline as exactly 64
    ''' UTF-16 units.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure AVISTREAMINFO
        Public fccType As UInteger
        Public fccHandler As UInteger
        Public dwFlags As UInteger
        Public dwCaps As UInteger
        Public wPriority As UShort
        Public wLanguage As UShort
        Public dwScale As UInteger
        Public dwRate As UInteger
        Public dwStart As UInteger
        Public dwLength As UInteger
        Public dwInitialFrames As UInteger
        Public dwSuggestedBufferSize As UInteger
        Public dwQuality As Integer
        Public dwSampleSize As UInteger
        Public rcFrame As RECT
        Public dwEditCount As UInteger
        Public dwFormatChangeCount As UInteger
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)>
        Public szName As UShort()
    End Structure

    ''' <summary>
    ''' Passed by reference to AVIMakeCompressedStream; field order and widths must stay as the
    ''' native structure expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure AVICOMPRESSOPTIONS
        Public fccType As UInteger
        Public fccHandler As UInteger
        Public dwKeyFrameEvery As UInteger
        Public dwQuality As UInteger
        Public dwBytesPerSecond As UInteger
        Public dwFlags As UInteger
        Public lpFormat As IntPtr
        Public cbFormat As UInteger
        Public lpParms As IntPtr
        Public cbParms As UInteger
        Public dwInterleaveEvery As UInteger
    End Structure

    ''' <summary>The options as a class, so that they can be filled field by field.</summary>
    Public Class AVICOMPRESSOPTIONS_CLASS
        Public fccType As UInteger
        Public fccHandler As UInteger
        Public dwQuality As UInteger
        Public lpFormat As IntPtr
        Public cbFormat As UInteger
        Public lpParms As IntPtr
        Public cbParms As UInteger

        ''' <summary>
        ''' Only the seven fields the class holds are copied; dwKeyFrameEvery, dwBytesPerSecond,
        ''' dwFlags and dwInterleaveEvery stay 0 in the result.
        ''' </summary>
        Public Function ToStruct() As AVICOMPRESSOPTIONS
            Return New AVICOMPRESSOPTIONS With {.fccType = fccType, .fccHandler = fccHandler, .dwQuality = dwQuality,
                .lpFormat = lpFormat, .cbFormat = cbFormat, .lpParms = lpParms, .cbParms = cbParms}
        End Function
    End Class

    ''' <summary>
    ''' Its fields total 40 bytes (three Int32, two UShort, six four-byte values), the same 40-byte
    ''' header DIBBuffer.Fill writes byte by byte, where a negative biHeight means top-down rows.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure BITMAPINFOHEADER
        Public biSize As Integer
        Public biWidth As Integer
        Public biHeight As Integer
        Public biPlanes As UShort
        Public biBitCount As UShort
        Public biCompression As UInteger
        Public biSizeImage As UInteger
        Public biXPelsPerMeter As Integer
        Public biYPelsPerMeter As Integer
        Public biClrUsed As UInteger
        Public biClrImportant As UInteger
    End Structure

    ''' <summary>
    ''' Pack 2 keeps the marshalled size at 18 bytes (2+2+4+4+2+2+2); default packing would pad it
    ''' to 20, which would not match the size the native structure has.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=2)>
    Public Structure WAVEFORMATEX
        Public wFormatTag As UShort
        Public nChannels As UShort
        Public nSamplesPerSec As UInteger
        Public nAvgBytesPerSec As UInteger
        Public nBlockAlign As UShort
        Public wBitsPerSample As UShort
        Public cbSize As UShort
    End Structure

    ''' <summary>
    ''' Must be called before any other AVIFile function here; AVIFileExit belongs after every
    ''' stream and file has been released.
    ''' </summary>
    Public Declare Sub AVIFileInit Lib "avifil32.dll" ()
    Public Declare Sub AVIFileExit Lib "avifil32.dll" ()
    ''' <summary>
    ''' The ANSI entry point is bound explicitly, so the path is marshalled as ANSI. On success the
    ''' result is 0 and file receives the handle that the other calls take.
    ''' </summary>
    <DllImport("avifil32.dll", EntryPoint:="AVIFileOpenA", CharSet:=CharSet.Ansi)>
    Public Shared Function AVIFileOpen(ByRef file As IntPtr, path As String, mode As UInteger, handler As IntPtr) As Integer
    End Function
    ''' <summary>
    ''' stream receives the new stream's handle; info's fccType selects the stream kind, for example
    ''' streamtypeVIDEO.
    ''' </summary>
    Public Declare Function AVIFileCreateStream Lib "avifil32.dll" Alias "AVIFileCreateStreamW" (file As IntPtr, ByRef stream As IntPtr, ByRef info As AVISTREAMINFO) As Integer
    Public Declare Function AVIMakeCompressedStream Lib "avifil32.dll" (ByRef compressed As IntPtr, source As IntPtr, ByRef options As AVICOMPRESSOPTIONS, handler As IntPtr) As Integer
    ''' <summary>
    ''' size is the byte size of the format passed: 40 for a BITMAPINFOHEADER, or 18 for a
    ''' WAVEFORMATEX in the overload below.
    ''' </summary>
    Public Declare Function AVIStreamSetFormat Lib "avifil32.dll" (stream As IntPtr, position As Integer, ByRef format As BITMAPINFOHEADER, size As Integer) As Integer
    Public Declare Function AVIStreamSetFormat Lib "avifil32.dll" (stream As IntPtr, position As Integer, ByRef format As WAVEFORMATEX, size As Integer) As Integer
    ''' <summary>
    ''' The two overloads differ only in how the buffer is passed, as an unmanaged pointer or a
    ''' managed array. The written-count pointers are IntPtr so that IntPtr.Zero can be given when
    ''' the counts are not wanted.
    ''' </summary>
    Public Declare Function AVIStreamWrite Lib "avifil32.dll" (stream As IntPtr, start As Integer, samples As Integer, buffer As IntPtr, size As Integer, flags As Integer, sampleswritten As IntPtr, byteswritten As IntPtr) As Integer
    Public Declare Function AVIStreamWrite Lib "avifil32.dll" (stream As IntPtr, start As Integer, samples As Integer, buffer As Byte(), size As Integer, flags As Integer, sampleswritten As IntPtr, byteswritten As IntPtr) As Integer
    ''' <summary>
    ''' Streams are released before their file with AVIFileRelease.
    ''' </summary>
    Public Declare Function AVIStreamRelease Lib "avifil32.dll" (stream As IntPtr) As Integer
    Public Declare Function AVIFileRelease Lib "avifil32.dll" (file As IntPtr) As Integer
    ''' <summary>
    ''' Packs up to four characters of text into a FOURCC value such as fccHandler, marshalling the
    ''' string as ANSI.
    ''' </summary>
    <DllImport("winmm.dll", EntryPoint:="mmioStringToFOURCCA", CharSet:=CharSet.Ansi)>
    Public Shared Function mmioStringToFOURCC(text As String, flags As Integer) As UInteger
    End Function

End Class
