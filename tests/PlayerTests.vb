Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports System.Windows.Forms
Imports NUnit.Framework
Imports atsobservercommon
Imports melvafen
Imports DevExpress.XtraTreeList.Nodes

''' <summary>The player's jobs, each run from Main's start on recordings of a test folder.</summary>
<TestFixture>
Public Class PlayerTests

    ''' <summary>
    ''' makerecordings sets this field afresh for each test, and folder ends with a directory
    ''' separator.
    ''' </summary>
    Private folder As String
    Private plainfile As String
    Private secretfile As String
    Private quadfile As String
    Private fishfile As String

    <SetUp>
    Public Sub makerecordings()
        ' The trailing separator lets later code append a file name with +, as for ats-index.db;
        ' it is trimmed wherever the title is compared.
        folder = Path.Combine(Path.GetTempPath(), "player" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim day = Path.Combine(folder, "Server 1 [Main]", "Cam 1 [Door]", "2026-03-01")
        Directory.CreateDirectory(day)
        ' Four recordings share one day folder, in start-time order: Entrance plain, Secret
        ' needing the password "secret", Four with devices 1 to 4, and Fish with dewarp data for
        ' device 1.
        plainfile = Path.Combine(day, "10-00-00 [Entrance].ats")
        secretfile = Path.Combine(day, "11-00-00 [Secret].ats")
        quadfile = Path.Combine(day, "12-00-00 [Four].ats")
        fishfile = Path.Combine(day, "13-00-00 [Fish].ats")
        writerecording(plainfile, {1S}, 20)
        ' The note file shares the recording's name, with a .json extension.
        File.WriteAllText(Path.ChangeExtension(plainfile, ".json"), """note"":""Parcel|left at the door""," & vbCrLf)
        writerecording(secretfile, {1S}, 20, "secret")
        writerecording(quadfile, {1S, 2S, 3S, 4S}, 10)
        ' the dewarp block of device 1: tilt 0, width 640, aspect 2, two lens values
        Dim dewarp(25) As Byte
        BitConverter.GetBytes(1S).CopyTo(dewarp, 0)
        BitConverter.GetBytes(640).CopyTo(dewarp, 6)
        BitConverter.GetBytes(2).CopyTo(dewarp, 10)
        BitConverter.GetBytes(2).CopyTo(dewarp, 14)
        writerecording(fishfile, {1S}, 10, Nothing, dewarp)
        ' Pointing playerfolder at the test folder makes the player open that folder at start.
        ats.atslocal.playerfolder = folder
    End Sub

    <TearDown>
    Public Sub removerecordings()
        Directory.Delete(folder, True)
    End Sub

    ' Starts the player as Main does and runs the steps on its message loop (Steps.runform).
    Private Shared Sub runplayer(ParamArray steps As Func(Of fATSPlayer, Boolean)())
        ' textresource and mainadmins are shared state. Clearing them stops texts and admins from
        ' an earlier test carrying over, so each start loads them as Main does.
        ats.textresource.Clear()
        ats.mainadmins.Clear()
        ' separatemain is non-public and static, so it is found by reflection on the player
        ' assembly and invoked with no target and no arguments.
        runform(Sub() Type.GetType("player.Main, player").GetMethod("separatemain", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing), steps)
    End Sub

    Private Shared Function answerpassword(password As String) As Func(Of fATSPlayer, Boolean)
        ' Typing into the "inputtext" control and clicking the accept button stands in for a user
        ' answering the password prompt.
        Return Function(p) ondialog(Of fInputBox)(Sub(d)
                                                     d.Controls.Find("inputtext", True)(0).Text = password
                                                     d.AcceptButton.PerformClick()
                                                 End Sub)
    End Function

    Private Shared Function findnode(nodes As TreeListNodes, name As String) As TreeListNode
        For Each node As TreeListNode In nodes
            ' The search is depth first, by the shortname of the node's TreeListLevel tag. A node
            ' with another tag is not matched, but its children are still searched.
            If TryCast(node.Tag, TreeListLevel)?.shortname = name Then Return node
            Dim found = findnode(node.Nodes, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' Chooses a recording in the tree, as a click on it does.
    Private Shared Function choose(name As String) As Func(Of fATSPlayer, Boolean)
        Return Function(p)
                   Dim node = findnode(p.playtreelist.Nodes, name)
                   ' The step returns False until the tree lists the recording, so it is not done
                   ' before the tree is filled.
                   If node Is Nothing Then Return False
                   ' Setting FocusedNode stands in for the click that opens the recording.
                   p.playtreelist.FocusedNode = node
                   Return True
               End Function
    End Function

    Private Shared Function rendered(p As fATSPlayer) As Boolean
        ' A render timestamp of 0 means the first viewer has not drawn a frame yet.
        Return p.UcBaseViewer1.GetRenderTimestamp() <> 0
    End Function

    <Test>
    Public Sub StartLoadsTextsAndFallsBackToTheDefaultLanguage()
        ' The thread culture picks the language. It is restored in Finally so that later tests are
        ' not affected.
        Dim culture = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            runplayer(Function(p)
                          ' German culture gives language 2.
                          Assert.That(ats.atslocal.languageused, [Is].EqualTo(2))
                          ' a record with no German text shows the default one
                          Assert.That(ats.GetText("fATSPlayer", 13), [Is].EqualTo("Search"))
                          ' Column and button captions also come from the loaded texts.
                          Assert.That(p.playcolumn0.Caption, [Is].EqualTo("Saved"))
                          Assert.That(p.indexbutton.Text, [Is].EqualTo("Build index"))
                          Assert.That(p.Controls.OfType(Of Control).Count(Function(c) c.Visible), [Is].GreaterThan(2))
                          Return True
                      End Function)
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Test>
    Public Sub LastFolderOpensWithItsTreeAndTitle()
        runplayer(Function(p) findnode(p.playtreelist.Nodes, "10-00-00 [Entrance].ats") IsNot Nothing,
                  Function(p)
                      ' The title holds the folder without its trailing separator.
                      Assert.That(p.SkinTextCenter, Does.Contain(folder.TrimEnd(Path.DirectorySeparatorChar)))
                      ' The Cam 1 node's first child is the day folder, which holds all four
                      ' recordings.
                      Assert.That(findnode(p.playtreelist.Nodes, "Cam 1 [Door]").Nodes(0).Nodes.Count, [Is].EqualTo(4))
                      Return True
                  End Function)
        ' After the player closes, playerfolder still holds the folder it had open.
        Assert.That(ats.atslocal.playerfolder, [Is].EqualTo(folder))
    End Sub

    <Test>
    Public Sub RecordingOpensAndWrongOrEmptyPasswordIsRefused()
        ' The plain recording opens, showing a duration of 00:00:03 and its note button. The
        ' encrypted one then refuses an empty password and then a wrong one, each with a message
        ' containing "wrong", and opens with the right one.
        runplayer(choose("10-00-00 [Entrance].ats"),
                  AddressOf rendered,
                  Function(p) p.notebutton.Visible AndAlso p.durationlabel.Text = "00:00:03",
                  choose("11-00-00 [Secret].ats"),
                  answerpassword(""),
                  okmessage("wrong"),
                  Function(p)
                      ' nothing is open, nor selected: a click on the refused recording asks again
                      Assert.That(p.UcBaseViewer1.Visible, [Is].False)
                      ' Both labels fall back to dashes when nothing is open.
                      Assert.That(p.timelabel.Text & " " & p.durationlabel.Text, [Is].EqualTo("--:--:-- --:--:--"))
                      ' With no focused node, choosing the refused recording again counts as a
                      ' change and asks for the password once more.
                      Assert.That(p.playtreelist.FocusedNode, [Is].Null)
                      Return True
                  End Function,
                  choose("11-00-00 [Secret].ats"),
                  answerpassword("wrong"),
                  okmessage("wrong"),
                  choose("11-00-00 [Secret].ats"),
                  answerpassword("secret"),
                  AddressOf rendered)
    End Sub

    <Test>
    Public Sub PlaybackFollowsTheReplayControls()
        Dim progress As Integer
        Dim paused As Date
        ' The sequence plays until the bar passes 200 and then pauses. It notes the value until
        ' one second has passed and checks at two seconds that the value has not moved.
        runplayer(choose("10-00-00 [Entrance].ats"),
                  AddressOf rendered,
                  Function(p)
                      p.mainreplaycontroller.ForceAction(pritelio.ReplayAction.PLAY)
                      Return True
                  End Function,
                  Function(p) p.SProgressBar1.Value > 200,
                  Function(p)
                      p.mainreplaycontroller.ForceAction(pritelio.ReplayAction.PAUSE)
                      paused = Date.Now
                      Return True
                  End Function,
                  Function(p)
                      progress = p.SProgressBar1.Value
                      ' This step reads progress on every call until a second has passed, so the
                      ' value kept is the last one read after that second.
                      Return (Date.Now - paused).TotalSeconds > 1
                  End Function,
                  Function(p) (Date.Now - paused).TotalSeconds > 2,
                  Function(p)
                      ' A paused engine must not advance the bar.
                      Assert.That(p.SProgressBar1.Value, [Is].EqualTo(progress))
                      ' The time label shows either the first frame's local time or at least some
                      ' time that does not start with a dash.
                      Assert.That(p.timelabel.Text, [Is].EqualTo(Date.FromFileTimeUtc(STAMP).ToLocalTime().ToString("dd.MM.yyyy HH:mm:ss")).Or.Not.StartWith("-"))
                      ' a skip by one minute goes past the end of the 4 s recording
                      p.mainreplaycontroller.ForceAction(pritelio.ReplayAction.SKIPFORWARD)
                      Return True
                  End Function,
                  Function(p) p.SProgressBar1.Value = p.SProgressBar1.Maximum,
                  Function(p)
                      ' a click on the span label offers the spans of the skips
                      raise(spanlabel(p), "OnClick", EventArgs.Empty)
                      ' The label is found by name in the replay controller, and raising its
                      ' OnClick opens the span dialog.
                      Return True
                  End Function,
                  Function(p) ondialog(Of fSpanSetup)(Sub(d)
                                                         ' The combo opens on the span of the skip just made;
                                                         ' index 0 picks 10 s, which the label then shows.
                                                         Assert.That(d.spancombo.Text, [Is].EqualTo("1 min"))
                                                         d.spancombo.SelectedIndex = 0
                                                         d.AcceptButton.PerformClick()
                                                     End Sub),
                  Function(p) spanlabel(p).Text = "10 s")
    End Sub

    Private Shared Function spanlabel(p As fATSPlayer) As Control
        ' The search covers the replay controller's whole control tree, nested controls included,
        ' for the control named spanlabel.
        Return p.mainreplaycontroller.Controls.Find("spanlabel", True)(0)
    End Function

    <Test>
    Public Sub FourCamerasAreLaidOutAndFullscreenToggles()
        ' All four viewers must be visible and have drawn a frame before the layout is checked.
        runplayer(choose("12-00-00 [Four].ats"),
                  Function(p) {p.UcBaseViewer1, p.UcBaseViewer2, p.UcBaseViewer3, p.UcBaseViewer4}.All(Function(v) v.Visible AndAlso v.GetRenderTimestamp() <> 0),
                  Function(p)
                      ' Four devices use a 2x2 grid: viewer 2 sits right of viewer 1, viewer 3
                      ' sits below it, and viewer 5 is unused.
                      Assert.That(p.UcBaseViewer5.Visible, [Is].False)
                      Assert.That(p.UcBaseViewer2.Left, [Is].GreaterThan(p.UcBaseViewer1.Right))
                      Assert.That(p.UcBaseViewer3.Top, [Is].GreaterThan(p.UcBaseViewer1.Bottom))
                      ' the 64x48 frames fill their viewers once upsampling is allowed
                      Dim surface = p.UcBaseViewer1.Controls.OfType(Of pritelio.VideoDIBSurface)().First()
                      ' Without upsampling the surface keeps the frame's 64-pixel width. Menu item
                      ' 0 allows upsampling, and item 2 switches to full screen.
                      Assert.That(surface.Width, [Is].EqualTo(64))
                      p.videomenu.Items(0).PerformClick()
                      Assert.That(surface.Width, [Is].GreaterThan(64))
                      p.videomenu.Items(2).PerformClick()
                      Return True
                  End Function,
                  Function(p)
                      Assert.That(DirectCast(p.videomenu.Items(2), telmevia.SkinMenuItem).Checked, [Is].True)
                      ' In full screen the video panel takes the whole client area; the second
                      ' click restores room for the side panel.
                      Assert.That(p.videocorepanel.Size, [Is].EqualTo(p.ClientSize))
                      p.videomenu.Items(2).PerformClick()
                      Return True
                  End Function,
                  Function(p) p.videocorepanel.Width < p.ClientSize.Width - p.rightbackpanel.Width)
    End Sub

    <Test>
    Public Sub AutoButtonPlaysTheNextRecordingAtTheEnd()
        ' With auto on, playing to the end of the Four recording moves on to the next one, Fish. A
        ' single viewer remains, and the dewarp button is enabled for Fish's data.
        runplayer(choose("12-00-00 [Four].ats"),
                  AddressOf rendered,
                  Function(p)
                      p.autobutton.PerformClick()
                      p.mainreplaycontroller.ForceAction(pritelio.ReplayAction.PLAY)
                      Return True
                  End Function,
                  Function(p) p.fishbutton.Enabled AndAlso Not p.UcBaseViewer2.Visible,
                  Function(p) p.playtreelist.FocusedNode Is findnode(p.playtreelist.Nodes, "13-00-00 [Fish].ats"))
    End Sub

    <Test>
    Public Sub DewarpIsOfferedOnlyForACameraWithDewarpData()
        ' Entrance has no dewarp block, so the button stays disabled; Fish has one for device 1.
        runplayer(choose("10-00-00 [Entrance].ats"),
                  AddressOf rendered,
                  Function(p) Not p.fishbutton.Enabled,
                  choose("13-00-00 [Fish].ats"),
                  Function(p) p.fishbutton.Enabled,
                  Function(p)
                      ' The fish button opens the dewarp panel, and choosing the quad view closes
                      ' it again.
                      p.fishbutton.PerformClick()
                      Assert.That(p.dewarppanel.Visible, [Is].True)
                      p.dewarpquadbutton.PerformClick()
                      Assert.That(p.dewarppanel.Visible, [Is].False)
                      p.mainreplaycontroller.ForceAction(pritelio.ReplayAction.PLAY)
                      Return True
                  End Function,
                  Function(p) p.SProgressBar1.Value > 500,
                  Function(p)
                      ' the four views of the frame fill the surface, its corners too
                      Dim surface = p.UcBaseViewer1.Controls.OfType(Of pritelio.VideoDIBSurface)().First()
                      ' CopyFromScreen reads what is actually on screen, so the surface must be
                      ' visible and uncovered. Offsets of 2 and 3 keep each sample inside the
                      ' bitmap, and each corner needs a blue value above 150.
                      Using shot As New Bitmap(surface.Width, surface.Height), g = Graphics.FromImage(shot)
                          g.CopyFromScreen(surface.PointToScreen(Point.Empty), Point.Empty, shot.Size)
                          For Each corner In {New Point(2, 2), New Point(shot.Width - 3, 2), New Point(2, shot.Height - 3), New Point(shot.Width - 3, shot.Height - 3)}
                              Assert.That(shot.GetPixel(corner.X, corner.Y).B, [Is].GreaterThan(150), corner.ToString())
                          Next
                      End Using
                      Return True
                  End Function)
    End Sub

    <Test>
    Public Sub ClosingWhilePlayingEndsCleanly()
        ' Once progress is above 0 the steps end with playback still running. Afterwards no form
        ' may remain open.
        runplayer(choose("12-00-00 [Four].ats"),
                  AddressOf rendered,
                  Function(p)
                      p.mainreplaycontroller.ForceAction(pritelio.ReplayAction.PLAY)
                      Return True
                  End Function,
                  Function(p) p.SProgressBar1.Value > 0)
        Assert.That(Application.OpenForms.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub IndexListsTheFolderAndFollowsItsChanges()
        Dim copy = Path.Combine(Path.GetDirectoryName(plainfile), "14-00-00 [Copy].ats")
        ' Counts the rows of the DataTable bound to the list grid.
        Dim rows = Function(p As fATSPlayer) DirectCast(p.playgridcontrol.DataSource, DataTable).Rows.Count
        runplayer(Function(p) findnode(p.playtreelist.Nodes, "10-00-00 [Entrance].ats") IsNot Nothing,
                  Function(p)
                      p.listbutton.PerformClick()
                      Assert.That(p.playgridcontrol.Visible, [Is].True)
                      Assert.That(p.indexpanel.Visible, [Is].True)
                      ' Building the index writes ats-index.db into the recordings folder itself.
                      p.indexbutton.PerformClick()
                      Assert.That(File.Exists(folder + "ats-index.db"), [Is].True)
                      Return True
                  End Function,
                  Function(p) rows(p) = 4,
                  Function(p)
                      ' a recording copied into the folder appears by itself
                      File.Copy(plainfile, copy)
                      Return True
                  End Function,
                  Function(p) rows(p) = 5 AndAlso findnode(p.playtreelist.Nodes, "14-00-00 [Copy].ats") IsNot Nothing,
                  Function(p)
                      ' The copy's row is found by its name column, "Copy", which is taken from
                      ' the bracket in its file name.
                      p.playgrid.SelectRow(p.playgrid.LocateByValue("name", "Copy"))
                      Return True
                  End Function,
                  Function(p)
                      ' Deleting asks for confirmation in a message box. The next step finds its
                      ' Yes button among the dialog's controls and their direct children, and
                      ' clicking it removes the file, its row and its node.
                      p.deletebutton.PerformClick()
                      Return True
                  End Function,
                  Function(p) ondialog(Of fMessageBox)(Sub(d) d.Controls.OfType(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)().Concat({c})) _
                                                           .OfType(Of IButtonControl)().First(Function(b) b.DialogResult = DialogResult.Yes).PerformClick()),
                  Function(p) Not File.Exists(copy) AndAlso rows(p) = 4 AndAlso findnode(p.playtreelist.Nodes, "14-00-00 [Copy].ats") Is Nothing)
    End Sub

    <Test>
    Public Sub SidePanelAndVolumePopupShowAndHide()
        runplayer(Function(p)
                      ' Hiding the side panel widens the video panel, and showing it again must
                      ' restore the exact width.
                      Dim width = p.videocorepanel.Width
                      p.hidesidebutton.PerformClick()
                      Assert.That(p.rightbackpanel.Visible, [Is].False)
                      Assert.That(p.videocorepanel.Width, [Is].GreaterThan(width))
                      p.showsidebutton.PerformClick()
                      Assert.That(p.rightbackpanel.Visible, [Is].True)
                      Assert.That(p.videocorepanel.Width, [Is].EqualTo(width))
                      p.volumebutton.PerformClick()
                      Assert.That(p.volumepanel.Visible, [Is].True)
                      ' Moving the cursor to the screen corner, away from the popup, is followed
                      ' by waiting for the volume panel to hide.
                      Cursor.Position = Point.Empty
                      Return True
                  End Function,
                  Function(p) Not p.volumepanel.Visible)
    End Sub

    Private Shared Function okmessage(Optional contains As String = "") As Func(Of fATSPlayer, Boolean)
        ' The returned step ignores its player argument and defers to answermessage.
        Return Function(p) answermessage(contains)
    End Function

    <Test>
    Public Sub SnapshotShowsTheSelectedCamerasFrame()
        runplayer(choose("10-00-00 [Entrance].ats"),
                  AddressOf rendered,
                  Function(p)
                      p.shotbutton.PerformClick()
                      Return True
                  End Function,
                  Function(p) ondialog(Of fShot)(Sub(d)
                                                    ' The snapshot shows the frame at its recorded size
                                                    ' of 64x48.
                                                    Assert.That(d.PictureBox1.Image.Size, [Is].EqualTo(New Size(64, 48)))
                                                    d.Close()
                                                End Sub))
    End Sub

    <Test>
    Public Sub NewPasswordReopensTheRecordingAndTheOldOneNoLongerOpensIt()
        ' After opening with "secret", the properties dialog changes the password to "changed" and
        ' the recording reopens. Choosing Entrance and then Secret forces a new prompt, where
        ' "secret" is refused and "changed" is accepted.
        runplayer(choose("11-00-00 [Secret].ats"),
                  answerpassword("secret"),
                  AddressOf rendered,
                  Function(p)
                      p.propertiesbutton.PerformClick()
                      Return True
                  End Function,
                  Function(p) ondialog(Of fProperties)(Sub(d) d.passwordbutton.PerformClick()),
                  answerpassword("changed"),
                  AddressOf rendered,
                  choose("10-00-00 [Entrance].ats"),
                  choose("11-00-00 [Secret].ats"),
                  answerpassword("secret"),
                  okmessage("wrong"),
                  choose("11-00-00 [Secret].ats"),
                  answerpassword("changed"),
                  AddressOf rendered)
    End Sub

    Private Function makesigner() As X509Certificate2
        Return Recordings.makesigner(folder)
    End Function

    Private Shared Function signcolor(p As fATSPlayer) As Color
        ' The pixel at (8, 8) of the sign button's image stands for its state: unsigned, valid, or
        ' the red 224, 60, 60 of a signature that fails.
        Return DirectCast(p.signbutton.Image, Bitmap).GetPixel(8, 8)
    End Function

    <Test>
    Public Sub SignedRecordingIsValidAndShowsTheErrorOnceChanged()
        ' The certificate is removed in Finally, even if a step fails.
        Dim signer = makesigner()
        Dim unsigned As Color
        Try
            ' The plain recording is signed and checked as valid. While the password prompt for
            ' Secret keeps the plain file closed, one byte in its middle is flipped, and reopening
            ' the file reports a signature error.
            runplayer(choose("10-00-00 [Entrance].ats"),
                      AddressOf rendered,
                      Function(p)
                          unsigned = signcolor(p)
                          p.signbutton.PerformClick()
                          Return True
                      End Function,
                      Function(p) ondialog(Of fSign)(Sub(d)
                                                        ' the combo lists the store's certificates in the store's order
                                                        Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
                                                        store.Open(OpenFlags.ReadOnly)
                                                        ' FindIndex gives the certificate's position in the
                                                        ' store, and the combo follows the same order.
                                                        d.SComboBox1.SelectedIndex = store.Certificates.Cast(Of X509Certificate2).ToList().FindIndex(Function(c) c.Thumbprint = signer.Thumbprint)
                                                        store.Close()
                                                        d.SButton2.PerformClick()
                                                    End Sub),
                      okmessage("signed"),
                      AddressOf rendered,
                      Function(p)
                          ' valid, by a certificate this computer does not trust
                          Assert.That(signcolor(p).ToArgb(), [Is].Not.EqualTo(unsigned.ToArgb()).And.Not.EqualTo(Color.FromArgb(224, 60, 60).ToArgb()))
                          Return True
                      End Function,
                      choose("11-00-00 [Secret].ats"),
                      Function(p) ondialog(Of fInputBox)(Sub(d)
                                                            ' the signed recording is closed now: one byte of it changes
                                                            Using stream As New FileStream(plainfile, FileMode.Open)
                                                                ' Xor 1 flips the lowest bit of the middle byte. The
                                                                ' position steps back one so the byte is written
                                                                ' where it was read.
                                                                stream.Position = stream.Length \ 2
                                                                Dim value = stream.ReadByte()
                                                                stream.Position -= 1
                                                                stream.WriteByte(CByte(value Xor 1))
                                                            End Using
                                                            ' Cancelling leaves Secret unopened, so choosing
                                                            ' Entrance next opens the changed file.
                                                            d.CancelButton.PerformClick()
                                                        End Sub),
                      choose("10-00-00 [Entrance].ats"),
                      okmessage("signature"),
                      Function(p)
                          ' The failed check turns the sign button red.
                          Assert.That(signcolor(p).ToArgb(), [Is].EqualTo(Color.FromArgb(224, 60, 60).ToArgb()))
                          p.propertiesbutton.PerformClick()
                          Return True
                      End Function,
                      Function(p) ondialog(Of fProperties)(Sub(d)
                                                              ' the signer of a signature that no longer matches is listed
                                                              Assert.That(d.SkinTextBox2.Text, Does.Contain("Test Signer"))
                                                              d.Close()
                                                          End Sub))
        Finally
            removesigner(signer)
        End Try
    End Sub

    <Test>
    Public Sub NoteOfTheRecordingIsShown()
        runplayer(choose("10-00-00 [Entrance].ats"),
                  Function(p) p.notebutton.Visible,
                  Function(p)
                      p.notebutton.PerformClick()
                      Return True
                  End Function,
                  Function(p) ondialog(Of fNote)(Sub(d)
                                                    ' The "|" in the stored note becomes vbCrLf, so
                                                    ' "Parcel|left at the door" shows on two lines.
                                                    Assert.That(d.notebox.Text, [Is].EqualTo("Parcel" & vbCrLf & "left at the door"))
                                                    d.Close()
                                                End Sub))
    End Sub

    ' Lets the path go over the control, as Windows Forms raises it: DragEnter, then DragDrop
    ' where the drop is taken. Returns the effect DragEnter chose.
    Private Shared Function drop(target As Control, data As DataObject) As DragDropEffects
        ' The event arguments have no keys, position 0, 0, all effects allowed and None as the
        ' starting effect, so only DragEnter can let the drop happen.
        Dim args As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        raise(target, "OnDragEnter", args)
        If args.Effect <> DragDropEffects.None Then raise(target, "OnDragDrop", args)
        Return args.Effect
    End Function

    <Test>
    Public Sub DroppedRecordingOrFolderOpens()
        ' A second folder with the same server, camera and day layout sits outside the player's
        ' folder. It holds one recording needing "secret" and one text file.
        Dim other = Path.Combine(Path.GetTempPath(), "drop" & Guid.NewGuid().ToString("N"))
        Dim day = Path.Combine(other, "Server 2 [Site B]", "Cam 1 [Yard]", "2026-03-02")
        Directory.CreateDirectory(day)
        Dim dropped = Path.Combine(day, "09-00-00 [Yard].ats")
        writerecording(dropped, {1S}, 10, "secret")
        Dim text = Path.Combine(other, "list.txt")
        File.WriteAllText(text, "text")
        Try
            ' Dropping the recording on the tree gives Copy, opens its folder and asks for its
            ' password.
            runplayer(Function(p) findnode(p.playtreelist.Nodes, "10-00-00 [Entrance].ats") IsNot Nothing,
                      Function(p) drop(p.playtreelist, New DataObject(DataFormats.FileDrop, {dropped})) = DragDropEffects.Copy,
                      answerpassword("secret"),
                      AddressOf rendered,
                      Function(p)
                          Assert.That(p.SkinTextCenter, Does.Contain(other))
                          ' The tree focuses the dropped recording's node.
                          Assert.That(p.playtreelist.FocusedNode, [Is].SameAs(findnode(p.playtreelist.Nodes, "09-00-00 [Yard].ats")).And.Not.Null)
                          ' Text data is refused with None, even when it holds a path.
                          Assert.That(drop(p.activepanel, New DataObject(DataFormats.Text, dropped)), [Is].EqualTo(DragDropEffects.None))
                          ' A dropped file that is not a recording leaves the open folder and the
                          ' viewer as they are, as the next step checks.
                          drop(p.activepanel, New DataObject(DataFormats.FileDrop, {text}))
                          Return True
                      End Function,
                      Function(p)
                          Assert.That(p.SkinTextCenter, Does.Contain(other))
                          Assert.That(p.UcBaseViewer1.Visible, [Is].True)
                          ' Dropping the first folder, without its trailing separator, on the list
                          ' grid opens it again.
                          drop(p.playgridcontrol, New DataObject(DataFormats.FileDrop, {folder.TrimEnd(Path.DirectorySeparatorChar)}))
                          Return True
                      End Function,
                      Function(p) findnode(p.playtreelist.Nodes, "10-00-00 [Entrance].ats") IsNot Nothing AndAlso
                                  p.SkinTextCenter.Contains(folder.TrimEnd(Path.DirectorySeparatorChar)))
        Finally
            ' The second folder is deleted here, because the teardown only removes the per-test
            ' folder.
            Directory.Delete(other, True)
        End Try
    End Sub

End Class
