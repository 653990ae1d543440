' Starts the player: native libraries and one managed library are unpacked from embedded zip
' resources into the executable's folder, and an assembly-resolve handler loads the other listed
' managed and DevExpress libraries straight from embedded zips in memory. Types from those
' libraries appear only in separatemain, so they are requested when that method is compiled, after
' the handler is attached. separatemain picks a UI language from the current culture, loads
' localized text tables, measures DPI and monitor layout, and configures skins, timers and the GPU
' manager. It then runs the player form, whose closing stops the timer and GPU manager.
Imports sysed = System.Environment
Imports sysedif = System.Environment.SpecialFolder
Imports atsfile = System.IO.File
Imports atsdir = System.IO.Directory
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading
Imports atsobservercommon
Imports melvafen
Imports atscommon
Imports atstiming
Imports System.IO
Imports System.Resources
Imports System.Reflection
Imports System.IO.Compression

Module Main
   Private WithEvents playerform As melvafen.fATSPlayer

   ''' <summary>
   ''' Position plus one becomes languageused, so "de" at index 1 selects text column 2; 0 means the
   ''' default column.
   ''' </summary>
   Private languages() As String =
      {"cs", "de", "tr", "sk", "mn", "ru", "pl", "es", "pt"}
   ''' <summary>
   ''' Written to the application folder by unpacklibs whenever any of them is missing there.
   ''' </summary>
   Private nativelibs() As String =
      {"nortevio.video.mjpeg.dll",
       "nortevio.video.mpeg.dll",
       "nortevio.audio.mjpeg.dll",
       "nortevio.audio.mpeg.dll",
       "atssupport.dll",
       "atsasql.dll"}
   ''' <summary>
   ''' Names loadassembly will serve from the managed_libs zip; any other non-DevExpress name is
   ''' left unresolved.
   ''' </summary>
   Private managedlibs() As String =
      {"ateasskins.dll",
       "atsasqlnet.dll",
       "melnevel.dll",
       "atscomm.dll",
       "atscommon.dll",
       "lanradex.dll",
       "pritelio.dll",
       "telnotro.dll",
       "atsjoystick2.dll",
       "pelbera.dll",
       "atsobservercommon.dll",
       "evtenia.dll",
       "melvafen.dll",
       "telmevia.dll",
       "atstiming.dll"}
   ''' <summary>
   ''' Served from the devexpress_libs zip, chosen by the "DevExpress" name prefix.
   ''' </summary>
   Private devexpresslibs() As String =
      {"DevExpress.Data.v17.1.dll",
       "DevExpress.Utils.v17.1.dll",
       "DevExpress.XtraEditors.v17.1.dll",
       "DevExpress.XtraGrid.v17.1.dll",
       "DevExpress.XtraTreeList.v17.1.dll",
       "DevExpress.XtraLayout.v17.1.dll"}


   <STAThread>
   Public Sub Main()
      Dim sysloc As String = System.Reflection.Assembly.GetExecutingAssembly.Location
      ' Keeps the trailing backslash so file names can be appended directly.
      Dim applpath As String = sysloc.Substring(0, sysloc.LastIndexOf("\"c) + 1)
      ' On failure unpacklibs has already shown a message, so returning here ends the program.
      If Not unpacklibs(applpath, My.Resources.native_libs, nativelibs) Then Return
      ' Only this managed library is written to disk; the others load from memory through
      ' resolveassembly.
      If Not unpacklibs(applpath, My.Resources.managed_libs,
                        "atsobservercommon.dll") Then Return
      AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf resolveassembly
      separatemain()
   End Sub

   ''' <summary>
   ''' Unzips the named entry into a memory stream and loads the assembly from its bytes. Returns
   ''' Nothing for unlisted names, letting the runtime's normal load failure proceed.
   ''' </summary>
   Private Function loadassembly(realname As String) As System.Reflection.Assembly
      If Not (managedlibs.Contains(realname) OrElse
         devexpresslibs.Contains(realname)) Then
         Return Nothing
      End If
      Dim arr() As Byte =
         If(realname.StartsWith("DevExpress"), My.Resources.devexpress_libs, My.Resources.managed_libs)
      Dim dllms = New IO.MemoryStream(arr)
      Dim zfile = New IO.Compression.ZipArchive(dllms, ZipArchiveMode.Read)
      Dim entrystream As IO.Stream, dllstream As IO.MemoryStream
      Dim tdll As System.Reflection.Assembly
      entrystream = zfile.GetEntry(realname).Open
      dllstream = New IO.MemoryStream
      entrystream.CopyTo(dllstream)
      tdll = Assembly.Load(dllstream.ToArray)
      dllstream.Close()
      entrystream.Close()
      zfile.Dispose()
      dllms.Close()
      Return tdll
   End Function

   Private Function resolveassembly(ByVal sender As Object,
                                    ByVal args As ResolveEventArgs) As System.Reflection.Assembly
      ' args.Name is a display name such as "melvafen, Version=..."; the part before the first
      ' comma plus ".dll" is the entry name.
      Return loadassembly(args.Name.Substring(0, args.Name.IndexOf(",")) & ".dll")
   End Function

   Private Sub separatemain()
      Dim szallscreens() As Screen
      Dim islanguage As String
      Dim iselem As Integer
      Dim tprivskinassembly As Assembly

      ats.runmode = ats.programruntype.atsplayer
      ats.atslocal.languageused = 0
      islanguage = Thread.CurrentThread.CurrentCulture.Name
      ' A name like "de-DE" becomes "de". The invariant culture's empty name and unlisted
      ' languages keep languageused at 0.
      If islanguage.Length >= 2 Then
         islanguage = islanguage.Substring(0, 2).ToLowerInvariant
         iselem = Array.IndexOf(languages, islanguage)
         If iselem > -1 Then ats.atslocal.languageused = iselem + 1
      End If
      ' Each table is stored under its key with Add, so a repeated key would throw.
      parseresfile("fATSPlayer", My.Resources.res_fATSPlayer)
      parseresfile("fExport", My.Resources.res_fExport)
      parseresfile("fMP4Export", My.Resources.res_fMP4Export)
      parseresfile("fShot", My.Resources.res_fShot)
      parseresfile("fSign", My.Resources.res_fSign)
      parseresfile("fLegend", My.Resources.res_fLegend)
      parseresfile("fCert", My.Resources.res_fCert)
      parseresfile("fSpanSetup", My.Resources.res_fSpanSetup)
      parseresfile("fMessageBox", My.Resources.res_fMessageBox)
      parseresfile("fInputBox", My.Resources.res_fInputBox)
      parseresfile("fProperties", My.Resources.res_fProperties)
      parseresfile("fNote", My.Resources.res_fNote)
      parseresfile("fSnapshot", My.Resources.res_fSnapshot)
      parseresfile("LiveViewer", My.Resources.res_LiveViewer)
      parseresfile("fTransaction", My.Resources.res_fTransaction)
      parseresfile("fPrint", My.Resources.res_fPrint)
      parseresfile("fMask", My.Resources.res_fMask)

      '' compute monitor dpi factors from a generic form
      Dim ctmpform As New fTest ' tempform
      Dim cgr = ctmpform.CreateGraphics
      ' 96 DPI is the 100% baseline, so 144 DPI gives a factor of 1.5.
      telmevia.Skin.monitordpixfactor = cgr.DpiX / 96.0F
      telmevia.Skin.monitordpiyfactor = cgr.DpiY / 96.0F
      cgr.Dispose()

      '' compute bordersize for width and height of generic form
      Dim formsize = ctmpform.Size, clientsize = ctmpform.ClientSize
      ' The difference between outer and client size is the space taken by borders and caption.
      telmevia.fSkin.bordercompensation =
         New Size(formsize.Width - clientsize.Width,
                  formsize.Height - clientsize.Height)
      ctmpform.Dispose()

      ' Factors below 1 are raised to 1, so scaling never shrinks the skin.
      If telmevia.Skin.monitordpixfactor < 1 Then telmevia.Skin.monitordpixfactor = 1
      If telmevia.Skin.monitordpiyfactor < 1 Then telmevia.Skin.monitordpiyfactor = 1

      szallscreens = Screen.AllScreens
      ' With several screens, the primary screen's width is taken as one monitor's width.
      If szallscreens.Length > 1 Then
         '' more monitors - no need to use any complicated algorithm
         ats.atslocal.monitors = szallscreens.Length
         ats.monitorhresolution = Screen.PrimaryScreen.Bounds.Width
      Else
         ' single screen: number of monitors is inferred from the 16:9 aspect ratio
         ' E.g. 3840x1080 gives 2 monitors of 1920 width; portrait 1080x1920 gives 0.32, rounding
         ' to 0, hence the fallback to 1.
         Dim monitorcount As Integer = CInt(szallscreens(0).Bounds.Width / szallscreens(0).Bounds.Height / 1.7777777777777777)
         ats.atslocal.monitors = If(monitorcount > 0, monitorcount, 1)
         ats.monitorhresolution = CInt(Screen.PrimaryScreen.Bounds.Width / ats.atslocal.monitors)
      End If
      ' Vertical resolution always comes from the primary screen, whichever branch ran.
      ats.monitorvresolution = Screen.PrimaryScreen.Bounds.Height
      telmevia.Skin.InferMonitorRectangles(szallscreens, ats.atslocal.monitors, ats.monitorhresolution)
      ats.atslocal.maxdigitalzoom = 10


      ''''''''''''
      ats.atslocal.gpures = 2
      ' Fixed GPU decoding settings; nothing here reads them from configuration.
      ats.atslocal.gpusize.Width = 1280
      ats.atslocal.gpusize.Height = 720
      ats.atslocal.gpujpeg = 1

      ' The skin assembly must be registered before "ateasdark" can be selected by name.
      tprivskinassembly = GetType(DevExpress.UserSkins.ateasskins).Assembly
      DevExpress.Skins.SkinManager.Default.RegisterAssembly(tprivskinassembly)
      DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "ateasdark"
      DevExpress.XtraEditors.WindowsFormsSettings.DefaultFont = New Font("Segoe UI", 8.25!)
      ' The main context uses id 0 and is registered under the same key 0.
      ats.maincontext = New MasterAdminContext With {
         .id = 0, .name = ""
      }
      ats.mainadmins.Add(0, ats.maincontext)
      ''''''''''''
      attachtimers()

      ats.gpumanager = New atscommon.GPUUnitManager()
      ats.gpumanager.SetGlobalDecodeStrictMode(0)
      ats.gpumanager.SetBestGPUList()

      playerform = New melvafen.fATSPlayer
      setstartposition(playerform)
      Application.Run(playerform)
   End Sub

   ''' <summary>
   ''' Records are separated by "&lt;#&gt;" and fields by "#": field 0 is the numeric id, field 1
   ''' the default text, field 1+languageused the localized text. An empty localized field falls
   ''' back to field 1, so "7#A#" with languageused 1 yields A. A repeated id overwrites the earlier
   ''' text.
   ''' </summary>
   Private Sub parseresfile(key As String, data As String)
      Dim resptr As Integer
      Dim tresstr As String
      Dim arrstr() As String
      Dim needstr() As String
      Dim sval As String
      Dim tlist As SortedList(Of Integer, String)

      tlist = New SortedList(Of Integer, String)
      arrstr = data.Split(New String() {"<#>"}, StringSplitOptions.RemoveEmptyEntries)
      For resptr = 0 To arrstr.Length - 1
         needstr = arrstr(resptr).Split(New Char() {"#"c})
         tresstr = needstr((1 + ats.atslocal.languageused))
         If tresstr = "" Then tresstr = needstr(1)
         sval = needstr(0)
         tlist(atscomm.Converter.ToInteger(sval, True)) = tresstr
      Next
      ats.textresource.Add(key, tlist)
   End Sub

   Private Sub attachtimers()
      ats.globaltimer = New atstiming.MainTimer(60)
   End Sub

   Private Sub detachtimers()
      ats.globaltimer.Close()
   End Sub
   ''' <summary>
   ''' Releases the timer and GPU manager created in separatemain once the player form has closed.
   ''' </summary>
   Private Sub playerform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles playerform.FormClosed
      detachtimers()
      ats.gpumanager.Close()
   End Sub

   ''' <summary>
   ''' Shrinks the primary working area by a tenth of its size on every side, caps height at 2160
   ''' and width at 20:9 of height. A 1920x1040 area gives 1536x832 at (192,104); the width limit
   ''' 832/9*20 ≈ 1849 leaves the width unchanged.
   ''' </summary>
   Private Sub setstartposition(f As Form)
      Dim tmpsize As Rectangle
      Dim tmplimit As Double
      tmpsize = Screen.PrimaryScreen.WorkingArea
      tmpsize.Inflate(-tmpsize.Width \ 10, -tmpsize.Height \ 10)
      If tmpsize.Height > 2160 Then tmpsize.Height = 2160
      tmplimit = tmpsize.Height / 9 * 20
      If tmpsize.Width > tmplimit Then tmpsize.Width = CInt(tmplimit)
      f.Location = tmpsize.Location
      f.Size = tmpsize.Size
   End Sub

   ''' <summary>
   ''' Writes nothing if every listed file already exists. Otherwise it extracts every listed entry,
   ''' overwriting existing files, stops at the first failure, shows a message and returns False.
   ''' </summary>
   Private Function unpacklibs(applpath As String, data() As Byte, ParamArray libs() As String) As Boolean
      Dim needunpack As Boolean
      For insp = 0 To libs.Length - 1
         If Not File.Exists(applpath & libs(insp)) Then
            needunpack = True
            Exit For
         End If
      Next
      If needunpack = False Then Return True
      Dim tmpfiles = New MemoryStream(data)
      Dim zfile = New ZipArchive(tmpfiles, ZipArchiveMode.Read)
      Dim successflag = True
      For insp = 0 To libs.Length - 1
         ' An entry absent from the zip makes the extraction inside the Try throw as well, so it
         ' counts as a failure.
         Dim entry = zfile.GetEntry(libs(insp))
         Try
            entry.ExtractToFile(applpath & libs(insp), True)
         Catch ex As Exception
            successflag = False
            Exit For
         End Try
      Next
      zfile.Dispose()
      tmpfiles.Close()
      If Not successflag Then MsgBox("Cannot install files to current folder. Make sure the player is running from a writable folder.", MsgBoxStyle.Critical, "NORTEVIO Player")
      Return successflag
   End Function
End Module
