<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogViewer
    Inherits telmevia.SkinUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.loggrid = New telmevia.SkinGridView()
        Me.logcolumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.logcolumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.logcolumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.logcolumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.loggridcontrol = New DevExpress.XtraGrid.GridControl()
        CType(Me.loggrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.loggridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'loggrid
        '
        Me.loggrid.ColumnPanelRowHeight = 32
        Me.loggrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.logcolumn1, Me.logcolumn2, Me.logcolumn3, Me.logcolumn4})
        Me.loggrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.loggrid.GridControl = Me.loggridcontrol
        Me.loggrid.Name = "loggrid"
        Me.loggrid.OptionsCustomization.AllowColumnMoving = False
        Me.loggrid.OptionsCustomization.AllowFilter = False
        Me.loggrid.OptionsCustomization.AllowGroup = False
        Me.loggrid.OptionsFind.ShowFindButton = False
        Me.loggrid.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.loggrid.OptionsSelection.MultiSelect = True
        Me.loggrid.OptionsView.ShowGroupPanel = False
        Me.loggrid.OptionsView.ShowIndicator = False
        Me.loggrid.RowHeight = 24
        '
        'logcolumn1
        '
        Me.logcolumn1.Caption = "logcolumn1"
        Me.logcolumn1.DisplayFormat.FormatString = "d.M.yyyy HH:mm:ss"
        Me.logcolumn1.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.logcolumn1.FieldName = "logtime"
        Me.logcolumn1.MaxWidth = 200
        Me.logcolumn1.Name = "logcolumn1"
        Me.logcolumn1.Visible = True
        Me.logcolumn1.VisibleIndex = 0
        Me.logcolumn1.Width = 150
        '
        'logcolumn2
        '
        Me.logcolumn2.Caption = "logcolumn2"
        Me.logcolumn2.FieldName = "username"
        Me.logcolumn2.MaxWidth = 250
        Me.logcolumn2.Name = "logcolumn2"
        Me.logcolumn2.Visible = True
        Me.logcolumn2.VisibleIndex = 1
        Me.logcolumn2.Width = 150
        '
        'logcolumn3
        '
        Me.logcolumn3.Caption = "logcolumn3"
        Me.logcolumn3.FieldName = "actiontext"
        Me.logcolumn3.MaxWidth = 250
        Me.logcolumn3.Name = "logcolumn3"
        Me.logcolumn3.Visible = True
        Me.logcolumn3.VisibleIndex = 2
        Me.logcolumn3.Width = 150
        '
        'logcolumn4
        '
        Me.logcolumn4.Caption = "logcolumn4"
        Me.logcolumn4.FieldName = "actiondata"
        Me.logcolumn4.Name = "logcolumn4"
        Me.logcolumn4.Visible = True
        Me.logcolumn4.VisibleIndex = 3
        Me.logcolumn4.Width = 250
        '
        'loggridcontrol
        '
        Me.loggridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.loggridcontrol.Location = New System.Drawing.Point(0, 0)
        Me.loggridcontrol.MainView = Me.loggrid
        Me.loggridcontrol.Name = "loggridcontrol"
        Me.loggridcontrol.Size = New System.Drawing.Size(700, 220)
        Me.loggridcontrol.TabIndex = 0
        Me.loggridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.loggrid})
        '
        'LogViewer
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Controls.Add(Me.loggridcontrol)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "LogViewer"
        Me.Size = New System.Drawing.Size(700, 220)
        CType(Me.loggrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.loggridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents loggrid As telmevia.SkinGridView
    Friend WithEvents logcolumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents logcolumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents logcolumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents loggridcontrol As DevExpress.XtraGrid.GridControl
    Friend WithEvents logcolumn4 As DevExpress.XtraGrid.Columns.GridColumn

End Class
