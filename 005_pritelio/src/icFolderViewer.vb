' Shows a lazily loaded folder tree whose root is the desktop, with a computer node listing drives
' and a documents node below it. Call LoadTexts and then LoadDesktop. Tag 0 marks a node whose
' children have not been read yet; such a node carries a placeholder child so that it looks
' expandable. On its first expansion, refreshnode replaces that placeholder with the real
' subfolders. Each node's Name holds its folder path and is passed out through FolderSelected. The
' DrawNode handler paints the glyph, the icon and the text box, taking its icons from
' getimageforindex.
Imports atsobservercommon

Public Class icFolderViewer
    Inherits System.Windows.Forms.TreeView

    ''' <summary>
    ''' The argument is the node Name: a folder or drive path, the desktop path for the root, or
    ''' "mycomputer" for the computer node.
    ''' </summary>
    Public Event FolderSelected(ByVal fullpath As String)

    Private desktoptext As String 'text to display for desktop node
    Private documentstext As String 'text to display for documents node
    Private mycomputertext As String 'text to display for computer node
    Private drawsize As Size
    Private drawimagesize As Size
    Private drawspacer As Integer
    ''' <summary>
    ''' This placeholder is removed when refreshnode clears the node's children.
    ''' </summary>
    Private Const FAKENODE As String = "__FAKE__NODE__"

    Public Sub New()
        InitializeComponent()

        Me.DoubleBuffered = True
        Me.drawsize.Width = 10
        Me.drawsize.Height = 10
        Me.drawimagesize.Width = 16
        Me.drawimagesize.Height = 16
        Me.drawspacer = 2
        ' With a factor of 1.5 on both axes, the glyph becomes 15x15, the icon 24x24 and the
        ' spacer 3; widths and the spacer use the x factor, heights the y factor.
        If galvefen.monitordpixfactor > 0 Then
            Me.drawsize.Width *= galvefen.monitordpixfactor
            Me.drawsize.Height *= galvefen.monitordpiyfactor
            Me.drawimagesize.Width *= galvefen.monitordpixfactor
            Me.drawimagesize.Height *= galvefen.monitordpiyfactor
            Me.drawspacer *= galvefen.monitordpixfactor
        End If
    End Sub

    ''' <summary>
    ''' Must precede LoadDesktop, which copies these texts into the nodes it creates.
    ''' </summary>
    Public Sub LoadTexts(ByVal desktop As String, ByVal documents As String, ByVal mycomputer As String)
        Me.desktoptext = desktop
        Me.documentstext = documents
        Me.mycomputertext = mycomputer
    End Sub


    Public Sub LoadDesktop()

        ' Assigned through MyBase because the shadowed ImageList setter discards values.
        Me.ImageList1.ImageSize = Me.drawimagesize
        MyBase.ImageList = Me.ImageList1

        Dim desktoppath As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim documentspath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        'add my computer and documents folder
        Me.Nodes.Add(desktoppath, Me.desktoptext, 0, 0).Tag = 1
        ' Like the root, this node is tagged 1, so OnBeforeExpand never runs refreshnode on it;
        ' its Name is not a folder path.
        Me.Nodes(0).Nodes.Add("mycomputer", Me.mycomputertext, 1, 1).Tag = 1
        ' Tag 0 plus the placeholder added next means the documents subfolders are read on first
        ' expansion.
        Me.Nodes(0).Nodes.Add(documentspath, Me.documentstext, 2, 2).Tag = 0
        Me.Nodes(0).Nodes(1).Nodes.Add(FAKENODE, "")

        ' Drives are added under Nodes(0).Nodes(0), so the computer node must already exist.
        Me.loaddrives()

        Me.Nodes(0).Expand()
        Me.Nodes(0).Nodes(0).Expand()
        Me.Nodes(0).Nodes(1).Expand()

        ' Selecting the root raises FolderSelected with the desktop path.
        Me.SelectedNode = Me.Nodes(0)
    End Sub

    ''' <summary>
    ''' Discarding assignments keeps the list set in LoadDesktop attached, so image indexes 0 to 7
    ''' keep matching getimageforindex.
    ''' </summary>
    Public Shadows Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return MyBase.ImageList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            'do nothing
        End Set
    End Property

    Public Shadows Property ImageIndex() As Integer
        Get
            Return MyBase.ImageIndex
        End Get
        Set(ByVal value As Integer)
            'do nothing
        End Set
    End Property

    '''  <summary>
    '''  Raises the BeforeExpand event.
    '''  </summary>
    Protected Overrides Sub OnBeforeExpand(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        ' The tag is set before refreshing, so a folder that cannot be read stays marked and is
        ' not retried on later expansions.
        If (e.Node.Tag = 1) Then
        Else
            e.Node.Tag = 1
            Me.refreshnode(e.Node)
        End If
        MyBase.OnBeforeExpand(e)
    End Sub

    '''  <summary>
    '''  Raises the NodeMouseDoubleClick event.
    '''  </summary>
    Protected Overrides Sub OnNodeMouseDoubleClick(ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        ' The root and the computer node hold fixed children and are never refreshed here.
        If (e.Node.Level = 0) Then Exit Sub
        If (e.Node.Level = 1 And e.Node.Name = "mycomputer") Then Exit Sub

        ' The count is captured before refreshnode changes it: a childless node is refreshed and
        ' then expanded so that new subfolders appear. This path does not change Tag.
        Dim isempty As Boolean = (e.Node.Nodes.Count = 0)
        If (e.Node.IsExpanded = False) Then
            Me.refreshnode(e.Node)
            If (isempty = True) Then e.Node.Expand()
        End If
        MyBase.OnNodeMouseDoubleClick(e)
    End Sub

    '''  <summary>
    '''  Raises the AfterSelect event.
    '''  </summary>
    Protected Overrides Sub OnAfterSelect(ByVal e As System.Windows.Forms.TreeViewEventArgs)
        MyBase.OnAfterSelect(e)
        RaiseEvent FolderSelected(e.Node.Name)
    End Sub

    ''' <summary>
    ''' Replaces a node's children with its sorted immediate subfolders and looks one level deeper
    ''' so that each child gets a placeholder only if it has subfolders. Every exit calls EndUpdate
    ''' to match BeginUpdate; on a read failure the node is left with no children.
    ''' </summary>
    Private Sub refreshnode(ByVal node As TreeNode)
        Me.BeginUpdate()
        node.Nodes.Clear()

        Dim newfolder As String
        Dim path As String = node.Name
        ' Drive names such as "C:\" and plain folder paths end up in the same form.
        If (path.EndsWith("\") = False) Then path &= "\"

        Dim dirs As String()

        Try
            dirs = System.IO.Directory.GetDirectories(path) 'get all subfolders in this directory
        Catch ex As Exception
            Me.EndUpdate()
            Exit Sub
        End Try

        ' UBound returns -1 for an empty array.
        If (dirs Is Nothing OrElse UBound(dirs) = -1) Then 'no subdirectories
            Me.EndUpdate()
            Exit Sub
        End If

        Array.Sort(dirs)
        For t As Integer = 0 To UBound(dirs)
            ' "C:\Users\Docs" is displayed as "Docs"; the full path stays in the node Name.
            newfolder = dirs(t).Substring(dirs(t).LastIndexOf("\") + 1)
            node.Nodes.Add(dirs(t), newfolder, 6, 7).Tag = 0
        Next t

        ' Children whose folders cannot be listed are skipped and get no placeholder, so they show
        ' no expand glyph.
        For t As Integer = 0 To node.Nodes.Count - 1
            path = node.Nodes(t).Name
            If (path.EndsWith("\") = False) Then path &= "\"

            Try
                dirs = System.IO.Directory.GetDirectories(path) 'get all subfolders in this directory
            Catch ex As Exception
                Continue For
            End Try
            If (dirs Is Nothing OrElse UBound(dirs) = -1) Then 'no subdirectories
                'Do Nothing
            Else
                node.Nodes(t).Nodes.Add(FAKENODE, "")
            End If
        Next t
        Me.EndUpdate()
    End Sub

    ''' <summary>
    ''' Drives of any type other than fixed, network, CD-ROM or removable are skipped by the
    ''' Continue For.
    ''' </summary>
    Private Sub loaddrives()
        Me.BeginUpdate()
        Dim newnode As TreeNode
        Dim newtext As String

        Dim drives As System.IO.DriveInfo() = System.IO.DriveInfo.GetDrives
        For t As Integer = 0 To UBound(drives)
            newtext = drives(t).Name
            ' "C:\" becomes "C:"; a ready drive with a label becomes, for example, "C: (Data)".
            Dim trimmedtext As String = drives(t).Name.TrimEnd(New Char() {"\"c})

            Dim driveimageindex As Integer
            Select Case drives(t).DriveType
                Case System.IO.DriveType.Fixed, System.IO.DriveType.Network
                    driveimageindex = 3
                Case System.IO.DriveType.CDRom
                    driveimageindex = 4
                Case System.IO.DriveType.Removable
                    driveimageindex = 5
                Case Else
                    Continue For
            End Select

            ' The volume label is read only for ready drives, such as a CD drive that holds a
            ' disc.
            If drives(t).IsReady Then
                If (drives(t).VolumeLabel Is Nothing OrElse drives(t).VolumeLabel = String.Empty) Then
                Else : trimmedtext &= " (" & drives(t).VolumeLabel & ")"
                End If
            End If
            newnode = Me.Nodes(0).Nodes(0).Nodes.Add(newtext, trimmedtext, driveimageindex, driveimageindex)
            newnode.Tag = 0
            ' Every listed drive gets a placeholder, whatever its contents, until it is first
            ' expanded.
            newnode.Nodes.Add(FAKENODE, "")
        Next t

        Me.EndUpdate()
    End Sub

    Private Sub icFolderViewer_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles MyBase.DrawNode
        If (e.Node.IsVisible = False) Then Exit Sub

        ' With Indent 19, level 2 and Bounds.X 0 at default sizes, the glyph is drawn at 28, the
        ' icon at 40 and the text box at 58.
        Dim x As Integer = e.Bounds.X + e.Node.Level * (MyBase.Indent)
        Dim y As Integer = e.Bounds.Y
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        Dim iattr As New Imaging.ImageAttributes
        iattr.SetWrapMode(Drawing2D.WrapMode.TileFlipXY)
        If (e.Node.Level > 0) Then
            x -= Me.drawsize.Width
            ' Placeholders count as children, so unloaded nodes also show the collapsed glyph.
            If (e.Node.Nodes.Count > 0) Then
                'if the node HAS children, draw either the expanded or collapsed image
                Dim bitmap As Bitmap
                If (e.Node.IsExpanded = True) Then
                    bitmap = My.Resources.expanded
                Else
                    bitmap = My.Resources.collapsed
                End If
                e.Graphics.DrawImage(bitmap, New Rectangle(x, (y + (e.Bounds.Height - Me.drawsize.Height) / 2), Me.drawsize.Width, Me.drawsize.Height), 0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel, iattr)
                bitmap.Dispose()
            End If
            x += (Me.drawsize.Width + Me.drawspacer)
        End If

        Dim bm As Bitmap
        If (e.Node.IsSelected = True) Then
            bm = Me.getimageforindex(e.Node.SelectedImageIndex)
        Else
            bm = Me.getimageforindex(e.Node.ImageIndex)
        End If
        e.Graphics.DrawImage(bm, New Rectangle(x, y + (e.Bounds.Height - Me.drawimagesize.Height) / 2, Me.drawimagesize.Width, Me.drawimagesize.Height), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel, iattr)
        bm.Dispose()
        x += (Me.drawimagesize.Width + Me.drawspacer)

        ' The box is as wide as the measured text plus one spacer on each side.
        Dim w As Integer = CInt(e.Graphics.MeasureString(e.Node.Text, Me.Font).Width) + Me.drawspacer * 2
        Dim br As New Rectangle(x, y, w, e.Bounds.Height)
        ' Any nonzero TreeNodeStates value gets the darker fill; only state 0 gets plain gray.
        If (CBool(e.State)) Then
            e.Graphics.FillRectangle(Brushes.DarkGray, br)
        Else
            e.Graphics.FillRectangle(Brushes.Gray, br)
        End If

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(e.Node.Text, MyBase.Font, Brushes.WhiteSmoke, br, sf)
        iattr.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Covers indexes 0 to 7, as used when nodes are added; any other index returns Nothing.
    ''' </summary>
    Private Function getimageforindex(ByVal index As Integer) As Bitmap
        Select Case index
            Case 0
                Return My.Resources.folder0desktop
            Case 1
                Return My.Resources.folder1computer
            Case 2
                Return My.Resources.folder2documents
            Case 3
                Return My.Resources.folder3harddrive
            Case 4
                Return My.Resources.folder4cddrive
            Case 5
                Return My.Resources.folder5removable
            Case 6
                Return My.Resources.folder6closed
            Case 7
                Return My.Resources.folder7open
        End Select
        Return Nothing
    End Function

End Class
