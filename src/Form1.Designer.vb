<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.HtmlEditorComponent = New onlyconnect.HtmlEditor
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.SyntaxBoxControl1 = New Alsing.Windows.Forms.SyntaxBoxControl
        Me.SyntaxDocument1 = New Alsing.SourceCode.SyntaxDocument(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.LoadHtmlFileToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveAsStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.SaveCssStripButton = New System.Windows.Forms.ToolStripButton
        Me.ListViewEx1 = New HtmlEditorTest.ListViewExtended.ListViewEx
        Me.PropertiesColumn = New System.Windows.Forms.ColumnHeader
        Me.ValueColumn = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.DomainUpDown1 = New System.Windows.Forms.DomainUpDown
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'HtmlEditorComponent
        '
        Me.HtmlEditorComponent.DefaultComposeSettings.BackColor = System.Drawing.Color.White
        Me.HtmlEditorComponent.DefaultComposeSettings.DefaultFont = New System.Drawing.Font("Arial", 10.0!)
        Me.HtmlEditorComponent.DefaultComposeSettings.Enabled = False
        Me.HtmlEditorComponent.DefaultComposeSettings.ForeColor = System.Drawing.Color.Black
        Me.HtmlEditorComponent.DefaultPreamble = onlyconnect.EncodingType.Unicode
        Me.HtmlEditorComponent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HtmlEditorComponent.DocumentEncoding = onlyconnect.EncodingType.Ascii
        Me.HtmlEditorComponent.Location = New System.Drawing.Point(333, 25)
        Me.HtmlEditorComponent.Margin = New System.Windows.Forms.Padding(0)
        Me.HtmlEditorComponent.Name = "HtmlEditorComponent"
        Me.HtmlEditorComponent.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.HtmlEditorComponent.SelectionBackColor = System.Drawing.Color.Empty
        Me.HtmlEditorComponent.SelectionBullets = False
        Me.HtmlEditorComponent.SelectionFont = Nothing
        Me.HtmlEditorComponent.SelectionForeColor = System.Drawing.Color.Empty
        Me.HtmlEditorComponent.SelectionNumbering = False
        Me.HtmlEditorComponent.Size = New System.Drawing.Size(334, 413)
        Me.HtmlEditorComponent.TabIndex = 1
        Me.HtmlEditorComponent.Text = "HtmlEditor1"
        '
        'TreeView
        '
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.Location = New System.Drawing.Point(226, 25)
        Me.TreeView.Margin = New System.Windows.Forms.Padding(0)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.Size = New System.Drawing.Size(107, 413)
        Me.TreeView.TabIndex = 2
        '
        'SyntaxBoxControl1
        '
        Me.SyntaxBoxControl1.ActiveView = Alsing.Windows.Forms.ActiveView.BottomRight
        Me.SyntaxBoxControl1.AutoListPosition = Nothing
        Me.SyntaxBoxControl1.AutoListSelectedText = "a123"
        Me.SyntaxBoxControl1.AutoListVisible = False
        Me.SyntaxBoxControl1.BackColor = System.Drawing.Color.White
        Me.SyntaxBoxControl1.BorderStyle = Alsing.Windows.Forms.BorderStyle.None
        Me.TableLayoutPanel1.SetColumnSpan(Me.SyntaxBoxControl1, 3)
        Me.SyntaxBoxControl1.CopyAsRTF = False
        Me.SyntaxBoxControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SyntaxBoxControl1.Document = Me.SyntaxDocument1
        Me.SyntaxBoxControl1.FontName = "Courier new"
        Me.SyntaxBoxControl1.GutterMarginWidth = 0
        Me.SyntaxBoxControl1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SyntaxBoxControl1.InfoTipCount = 1
        Me.SyntaxBoxControl1.InfoTipPosition = Nothing
        Me.SyntaxBoxControl1.InfoTipSelectedIndex = 1
        Me.SyntaxBoxControl1.InfoTipVisible = False
        Me.SyntaxBoxControl1.Location = New System.Drawing.Point(0, 438)
        Me.SyntaxBoxControl1.LockCursorUpdate = False
        Me.SyntaxBoxControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.SyntaxBoxControl1.Name = "SyntaxBoxControl1"
        Me.SyntaxBoxControl1.ShowScopeIndicator = False
        Me.SyntaxBoxControl1.Size = New System.Drawing.Size(667, 158)
        Me.SyntaxBoxControl1.SmoothScroll = False
        Me.SyntaxBoxControl1.SplitView = False
        Me.SyntaxBoxControl1.SplitviewH = -4
        Me.SyntaxBoxControl1.SplitviewV = -4
        Me.SyntaxBoxControl1.TabGuideColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.SyntaxBoxControl1.TabIndex = 8
        Me.SyntaxBoxControl1.Text = "SyntaxBoxControl1"
        Me.SyntaxBoxControl1.WhitespaceColor = System.Drawing.SystemColors.ControlDark
        '
        'SyntaxDocument1
        '
        Me.SyntaxDocument1.Lines = New String() {""}
        Me.SyntaxDocument1.MaxUndoBufferSize = 1000
        Me.SyntaxDocument1.Modified = False
        Me.SyntaxDocument1.UndoStep = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.72334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.27666!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 333.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.SyntaxBoxControl1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TreeView, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.HtmlEditorComponent, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ListViewEx1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.20118!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 413.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 85.79881!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(667, 596)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadHtmlFileToolStripButton, Me.SaveAsStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(333, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(334, 25)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'LoadHtmlFileToolStripButton
        '
        Me.LoadHtmlFileToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LoadHtmlFileToolStripButton.Image = CType(resources.GetObject("LoadHtmlFileToolStripButton.Image"), System.Drawing.Image)
        Me.LoadHtmlFileToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LoadHtmlFileToolStripButton.Name = "LoadHtmlFileToolStripButton"
        Me.LoadHtmlFileToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LoadHtmlFileToolStripButton.Text = "ToolStripButton1"
        '
        'SaveAsStripButton
        '
        Me.SaveAsStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveAsStripButton.Image = CType(resources.GetObject("SaveAsStripButton.Image"), System.Drawing.Image)
        Me.SaveAsStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveAsStripButton.Name = "SaveAsStripButton"
        Me.SaveAsStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveAsStripButton.Text = "ToolStripButton"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveCssStripButton})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(226, 25)
        Me.ToolStrip2.TabIndex = 10
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'SaveCssStripButton
        '
        Me.SaveCssStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveCssStripButton.Image = CType(resources.GetObject("SaveCssStripButton.Image"), System.Drawing.Image)
        Me.SaveCssStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveCssStripButton.Name = "SaveCssStripButton"
        Me.SaveCssStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveCssStripButton.Text = "Save CSS Text"
        '
        'ListViewEx1
        '
        Me.ListViewEx1.AllowColumnReorder = True
        Me.ListViewEx1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewEx1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.PropertiesColumn, Me.ValueColumn})
        Me.ListViewEx1.DoubleClickActivation = False
        Me.ListViewEx1.FullRowSelect = True
        Me.ListViewEx1.GridLines = True
        Me.ListViewEx1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewEx1.Location = New System.Drawing.Point(3, 28)
        Me.ListViewEx1.Name = "ListViewEx1"
        Me.ListViewEx1.Size = New System.Drawing.Size(220, 407)
        Me.ListViewEx1.SmallImageList = Me.ImageList1
        Me.ListViewEx1.TabIndex = 11
        Me.ListViewEx1.UseCompatibleStateImageBehavior = False
        Me.ListViewEx1.View = System.Windows.Forms.View.Details
        '
        'PropertiesColumn
        '
        Me.PropertiesColumn.Text = "Properties"
        Me.PropertiesColumn.Width = 124
        '
        'ValueColumn
        '
        Me.ValueColumn.Text = "Values"
        Me.ValueColumn.Width = 100
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(1, 20)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.IntegralHeight = False
        Me.ComboBox1.ItemHeight = 13
        Me.ComboBox1.Location = New System.Drawing.Point(629, 53)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(19, 21)
        Me.ComboBox1.TabIndex = 10
        '
        'DomainUpDown1
        '
        Me.DomainUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DomainUpDown1.Location = New System.Drawing.Point(632, 87)
        Me.DomainUpDown1.Name = "DomainUpDown1"
        Me.DomainUpDown1.Size = New System.Drawing.Size(136, 20)
        Me.DomainUpDown1.TabIndex = 11
        Me.DomainUpDown1.Text = "DomainUpDown1"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(634, 124)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(133, 20)
        Me.TextBox1.TabIndex = 12
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(667, 596)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.DomainUpDown1)
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents HtmlEditorComponent As onlyconnect.HtmlEditor
    Friend WithEvents SyntaxBoxControl1 As Alsing.Windows.Forms.SyntaxBoxControl
    Friend WithEvents SyntaxDocument1 As Alsing.SourceCode.SyntaxDocument
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveCssStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DomainUpDown1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LoadHtmlFileToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListViewEx1 As HtmlEditorTest.ListViewExtended.ListViewEx
    Friend WithEvents PropertiesColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ValueColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveAsStripButton As System.Windows.Forms.ToolStripButton

End Class
