<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fReportManage
    Inherits telmevia.fSkin

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton1 = New telmevia.SkinButton()
        Me.reportgridcontrol = New DevExpress.XtraGrid.GridControl()
        Me.reportgrid = New telmevia.SkinGridView()
        Me.reportcolumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reportcolumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reportcolumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reportcolumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SButton3 = New telmevia.SkinButton()
        Me.SButton4 = New telmevia.SkinButton()
        Me.SButton5 = New telmevia.SkinButton()
        Me.searchbutton1 = New telmevia.SkinButton()
        CType(Me.reportgridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reportgrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|20"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SButton1.CheckBoxStyle = 0
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = 0
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = 0
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(338, 416)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 10
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'reportgridcontrol
        '
        Me.reportgridcontrol.AccessibleDescription = "listview|2"
        Me.reportgridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.reportgridcontrol.Location = New System.Drawing.Point(16, 16)
        Me.reportgridcontrol.MainView = Me.reportgrid
        Me.reportgridcontrol.Name = "reportgridcontrol"
        Me.reportgridcontrol.Size = New System.Drawing.Size(724, 384)
        Me.reportgridcontrol.TabIndex = 0
        Me.reportgridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.reportgrid})
        '
        'reportgrid
        '
        Me.reportgrid.ColumnPanelRowHeight = 32
        Me.reportgrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.reportcolumn1, Me.reportcolumn2, Me.reportcolumn3, Me.reportcolumn4})
        Me.reportgrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.reportgrid.GridControl = Me.reportgridcontrol
        Me.reportgrid.Name = "reportgrid"
        Me.reportgrid.OptionsCustomization.AllowColumnMoving = False
        Me.reportgrid.OptionsCustomization.AllowFilter = False
        Me.reportgrid.OptionsCustomization.AllowGroup = False
        Me.reportgrid.OptionsFind.ShowFindButton = False
        Me.reportgrid.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.reportgrid.OptionsSelection.MultiSelect = True
        Me.reportgrid.OptionsView.ShowGroupPanel = False
        Me.reportgrid.OptionsView.ShowIndicator = False
        Me.reportgrid.RowHeight = 24
        '
        'reportcolumn1
        '
        Me.reportcolumn1.Caption = "reportcolumn1"
        Me.reportcolumn1.FieldName = "name"
        Me.reportcolumn1.MaxWidth = 350
        Me.reportcolumn1.Name = "reportcolumn1"
        Me.reportcolumn1.Visible = True
        Me.reportcolumn1.VisibleIndex = 0
        Me.reportcolumn1.Width = 150
        '
        'reportcolumn2
        '
        Me.reportcolumn2.Caption = "reportcolumn2"
        Me.reportcolumn2.FieldName = "description"
        Me.reportcolumn2.Name = "reportcolumn2"
        Me.reportcolumn2.Visible = True
        Me.reportcolumn2.VisibleIndex = 1
        Me.reportcolumn2.Width = 200
        '
        'reportcolumn3
        '
        Me.reportcolumn3.Caption = "reportcolumn3"
        Me.reportcolumn3.FieldName = "username"
        Me.reportcolumn3.MaxWidth = 150
        Me.reportcolumn3.Name = "reportcolumn3"
        Me.reportcolumn3.Visible = True
        Me.reportcolumn3.VisibleIndex = 2
        Me.reportcolumn3.Width = 100
        '
        'reportcolumn4
        '
        Me.reportcolumn4.Caption = "reportcolumn4"
        Me.reportcolumn4.FieldName = "action"
        Me.reportcolumn4.MaxWidth = 100
        Me.reportcolumn4.Name = "reportcolumn4"
        Me.reportcolumn4.Visible = True
        Me.reportcolumn4.VisibleIndex = 3
        Me.reportcolumn4.Width = 100
        '
        'SButton3
        '
        Me.SButton3.AccessibleDescription = "text|3"
        Me.SButton3.AllowDoubleClick = False
        Me.SButton3.AllowEllipsis = False
        Me.SButton3.AllowRightClick = False
        Me.SButton3.AllowRightRepeat = False
        Me.SButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton3.CheckBoxStyle = 0
        Me.SButton3.Checked = False
        Me.SButton3.CheckStatus = 0
        Me.SButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton3.DisabledImage = Nothing
        Me.SButton3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton3.HoverImage = Nothing
        Me.SButton3.PixelAlign = 0
        Me.SButton3.ImageOff = Nothing
        Me.SButton3.Index = 0
        Me.SButton3.Location = New System.Drawing.Point(756, 56)
        Me.SButton3.Name = "SButton3"
        Me.SButton3.Size = New System.Drawing.Size(80, 28)
        Me.SButton3.TabIndex = 2
        Me.SButton3.Text = "SButton3"
        Me.SButton3.UseVisualStyleBackColor = False
        '
        'SButton4
        '
        Me.SButton4.AccessibleDescription = "text|4"
        Me.SButton4.AllowDoubleClick = False
        Me.SButton4.AllowEllipsis = False
        Me.SButton4.AllowRightClick = False
        Me.SButton4.AllowRightRepeat = False
        Me.SButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton4.CheckBoxStyle = 0
        Me.SButton4.Checked = False
        Me.SButton4.CheckStatus = 0
        Me.SButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton4.DisabledImage = Nothing
        Me.SButton4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton4.HoverImage = Nothing
        Me.SButton4.PixelAlign = 0
        Me.SButton4.ImageOff = Nothing
        Me.SButton4.Index = 0
        Me.SButton4.Location = New System.Drawing.Point(756, 100)
        Me.SButton4.Name = "SButton4"
        Me.SButton4.Size = New System.Drawing.Size(80, 28)
        Me.SButton4.TabIndex = 3
        Me.SButton4.Text = "SButton4"
        Me.SButton4.UseVisualStyleBackColor = False
        '
        'SButton5
        '
        Me.SButton5.AccessibleDescription = "text|5"
        Me.SButton5.AllowDoubleClick = False
        Me.SButton5.AllowEllipsis = False
        Me.SButton5.AllowRightClick = False
        Me.SButton5.AllowRightRepeat = False
        Me.SButton5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton5.CheckBoxStyle = 0
        Me.SButton5.Checked = False
        Me.SButton5.CheckStatus = 0
        Me.SButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton5.DisabledImage = Nothing
        Me.SButton5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton5.HoverImage = Nothing
        Me.SButton5.PixelAlign = 0
        Me.SButton5.ImageOff = Nothing
        Me.SButton5.Index = 0
        Me.SButton5.Location = New System.Drawing.Point(756, 144)
        Me.SButton5.Name = "SButton5"
        Me.SButton5.Size = New System.Drawing.Size(80, 28)
        Me.SButton5.TabIndex = 4
        Me.SButton5.Text = "SButton5"
        Me.SButton5.UseVisualStyleBackColor = False
        '
        'searchbutton1
        '
        Me.searchbutton1.AllowDoubleClick = False
        Me.searchbutton1.AllowEllipsis = False
        Me.searchbutton1.AllowRightClick = False
        Me.searchbutton1.AllowRightRepeat = False
        Me.searchbutton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.searchbutton1.CheckBoxStyle = 0
        Me.searchbutton1.Checked = False
        Me.searchbutton1.CheckStatus = 0
        Me.searchbutton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.searchbutton1.DisabledImage = Nothing
        Me.searchbutton1.HoverImage = Nothing
        Me.searchbutton1.Image = My.Resources.Resources.search_general
        Me.searchbutton1.PixelAlign = -2
        Me.searchbutton1.ImageOff = Nothing
        Me.searchbutton1.Index = 0
        Me.searchbutton1.Location = New System.Drawing.Point(780, 16)
        Me.searchbutton1.Name = "searchbutton1"
        Me.searchbutton1.Size = New System.Drawing.Size(28, 24)
        Me.searchbutton1.TabIndex = 1
        Me.searchbutton1.Tag = ""
        Me.searchbutton1.UseVisualStyleBackColor = False
        '
        'fReportManage
        '
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(852, 460)
        Me.Controls.Add(Me.searchbutton1)
        Me.Controls.Add(Me.SButton5)
        Me.Controls.Add(Me.SButton4)
        Me.Controls.Add(Me.SButton3)
        Me.Controls.Add(Me.reportgridcontrol)
        Me.Controls.Add(Me.SButton1)
        Me.FormBorderStyle2 = telmevia.fSkin.FormStyle.Sizable
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(860, 499)
        Me.Name = "fReportManage"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.mon_chart
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fReportManage"
        CType(Me.reportgridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reportgrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents reportgridcontrol As DevExpress.XtraGrid.GridControl
    Friend WithEvents reportgrid As telmevia.SkinGridView
    Friend WithEvents reportcolumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents reportcolumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents reportcolumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SButton3 As telmevia.SkinButton
    Friend WithEvents SButton4 As telmevia.SkinButton
    Friend WithEvents SButton5 As telmevia.SkinButton
    Friend WithEvents reportcolumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents searchbutton1 As telmevia.SkinButton
End Class
