<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form przesłania dispose, aby wyczyścić listę składników.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wymagane przez Projektanta formularzy systemu Windows
    Private components As System.ComponentModel.IContainer

    'UWAGA: następująca procedura jest wymagana przez Projektanta formularzy systemu Windows
    'Możesz to zmodyfikować, używając Projektanta formularzy systemu Windows. Nie należy modyfikować
    'za pomocą edytora kodu.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.grid1 = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txRow = New System.Windows.Forms.TextBox()
        Me.txBldg = New System.Windows.Forms.TextBox()
        Me.lbRow = New System.Windows.Forms.Label()
        Me.lbBldg = New System.Windows.Forms.Label()
        Me.searchtb = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.lbCity = New System.Windows.Forms.Label()
        Me.lbSearch = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbColumn = New System.Windows.Forms.Label()
        Me.txColumn = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.rbSearch = New System.Windows.Forms.RadioButton()
        Me.rbEdit = New System.Windows.Forms.RadioButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grid1
        '
        Me.grid1.AllowUserToAddRows = False
        Me.grid1.AllowUserToDeleteRows = False
        Me.grid1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid1.Location = New System.Drawing.Point(1282, 218)
        Me.grid1.Margin = New System.Windows.Forms.Padding(4, 2, 9, 2)
        Me.grid1.Name = "grid1"
        Me.grid1.ReadOnly = True
        Me.grid1.RowHeadersWidth = 51
        Me.grid1.RowTemplate.Height = 24
        Me.grid1.Size = New System.Drawing.Size(446, 664)
        Me.grid1.TabIndex = 8
        Me.grid1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(1282, 138)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(148, 35)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Add to DB"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txRow
        '
        Me.txRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txRow.Location = New System.Drawing.Point(1337, 74)
        Me.txRow.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.txRow.Name = "txRow"
        Me.txRow.Size = New System.Drawing.Size(144, 24)
        Me.txRow.TabIndex = 9
        Me.txRow.TabStop = False
        '
        'txBldg
        '
        Me.txBldg.AcceptsReturn = True
        Me.txBldg.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txBldg.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txBldg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBldg.Location = New System.Drawing.Point(1337, 107)
        Me.txBldg.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.txBldg.Name = "txBldg"
        Me.txBldg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txBldg.Size = New System.Drawing.Size(390, 24)
        Me.txBldg.TabIndex = 2
        '
        'lbRow
        '
        Me.lbRow.AutoSize = True
        Me.lbRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbRow.ForeColor = System.Drawing.Color.White
        Me.lbRow.Location = New System.Drawing.Point(1278, 79)
        Me.lbRow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbRow.Name = "lbRow"
        Me.lbRow.Size = New System.Drawing.Size(39, 18)
        Me.lbRow.TabIndex = 5
        Me.lbRow.Text = "Row"
        '
        'lbBldg
        '
        Me.lbBldg.AutoSize = True
        Me.lbBldg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBldg.ForeColor = System.Drawing.Color.White
        Me.lbBldg.Location = New System.Drawing.Point(1278, 110)
        Me.lbBldg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbBldg.Name = "lbBldg"
        Me.lbBldg.Size = New System.Drawing.Size(37, 18)
        Me.lbBldg.TabIndex = 6
        Me.lbBldg.Text = "Bldg"
        '
        'searchtb
        '
        Me.searchtb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.searchtb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.searchtb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.searchtb.Location = New System.Drawing.Point(1337, 10)
        Me.searchtb.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.searchtb.Name = "searchtb"
        Me.searchtb.Size = New System.Drawing.Size(390, 24)
        Me.searchtb.TabIndex = 0
        '
        'ComboBox1
        '
        Me.ComboBox1.AutoCompleteCustomSource.AddRange(New String() {"Albandale", "Albandale", "Archbrook", "Coopertown", "Dallbow", "Dawnhill", "Duntsville", "Greywood", "Haverbrook", "Lerwillbury", "Ravenwall", "South Moorhurst", "West Moledale"})
        Me.ComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Albandale", "Archbrook", "Coopertown", "Dallbow", "Dawnhill", "Duntsville", "Greywood", "Haverbrook", "Lerwillbury", "Ravenwall", "South Moorhurst", "West Moledale"})
        Me.ComboBox1.Location = New System.Drawing.Point(1337, 42)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(390, 26)
        Me.ComboBox1.TabIndex = 1
        Me.ComboBox1.Text = "Greywood"
        '
        'lbCity
        '
        Me.lbCity.AutoSize = True
        Me.lbCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCity.ForeColor = System.Drawing.Color.White
        Me.lbCity.Location = New System.Drawing.Point(1278, 44)
        Me.lbCity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbCity.Name = "lbCity"
        Me.lbCity.Size = New System.Drawing.Size(33, 18)
        Me.lbCity.TabIndex = 12
        Me.lbCity.Text = "City"
        '
        'lbSearch
        '
        Me.lbSearch.AutoSize = True
        Me.lbSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSearch.ForeColor = System.Drawing.Color.White
        Me.lbSearch.Location = New System.Drawing.Point(1278, 14)
        Me.lbSearch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbSearch.Name = "lbSearch"
        Me.lbSearch.Size = New System.Drawing.Size(55, 18)
        Me.lbSearch.TabIndex = 13
        Me.lbSearch.Text = "Search"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.IsBalloon = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(1565, 138)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(163, 35)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Remove from DB"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 924)
        Me.StatusStrip1.Margin = New System.Windows.Forms.Padding(31, 29, 31, 29)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1728, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1000
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripStatusLabel1.Text = "Status :"
        '
        'lbColumn
        '
        Me.lbColumn.AutoSize = True
        Me.lbColumn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbColumn.ForeColor = System.Drawing.Color.White
        Me.lbColumn.Location = New System.Drawing.Point(1516, 76)
        Me.lbColumn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbColumn.Name = "lbColumn"
        Me.lbColumn.Size = New System.Drawing.Size(60, 18)
        Me.lbColumn.TabIndex = 1004
        Me.lbColumn.Text = "Column"
        '
        'txColumn
        '
        Me.txColumn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txColumn.Location = New System.Drawing.Point(1583, 73)
        Me.txColumn.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.txColumn.Name = "txColumn"
        Me.txColumn.Size = New System.Drawing.Size(144, 24)
        Me.txColumn.TabIndex = 10
        Me.txColumn.TabStop = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(1435, 146)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(122, 26)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Clear DB"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'rbSearch
        '
        Me.rbSearch.AutoSize = True
        Me.rbSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSearch.ForeColor = System.Drawing.Color.White
        Me.rbSearch.Location = New System.Drawing.Point(1282, 180)
        Me.rbSearch.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.rbSearch.Name = "rbSearch"
        Me.rbSearch.Size = New System.Drawing.Size(76, 22)
        Me.rbSearch.TabIndex = 6
        Me.rbSearch.TabStop = True
        Me.rbSearch.Text = "Search"
        Me.rbSearch.UseVisualStyleBackColor = True
        '
        'rbEdit
        '
        Me.rbEdit.AutoSize = True
        Me.rbEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEdit.ForeColor = System.Drawing.Color.White
        Me.rbEdit.Location = New System.Drawing.Point(1565, 179)
        Me.rbEdit.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.rbEdit.Name = "rbEdit"
        Me.rbEdit.Size = New System.Drawing.Size(54, 22)
        Me.rbEdit.TabIndex = 7
        Me.rbEdit.TabStop = True
        Me.rbEdit.Text = "Edit"
        Me.rbEdit.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ClientSize = New System.Drawing.Size(1728, 946)
        Me.Controls.Add(Me.rbEdit)
        Me.Controls.Add(Me.rbSearch)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lbColumn)
        Me.Controls.Add(Me.txColumn)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.lbSearch)
        Me.Controls.Add(Me.lbCity)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.searchtb)
        Me.Controls.Add(Me.lbBldg)
        Me.Controls.Add(Me.lbRow)
        Me.Controls.Add(Me.txBldg)
        Me.Controls.Add(Me.txRow)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.grid1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DF2 Map"
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grid1 As DataGridView
    Friend WithEvents Button1 As Button
    Friend WithEvents txRow As TextBox
    Friend WithEvents txBldg As TextBox
    Friend WithEvents lbRow As Label
    Friend WithEvents lbBldg As Label
    Friend WithEvents searchtb As TextBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents lbCity As Label
    Friend WithEvents lbSearch As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Button3 As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents lbColumn As Label
    Friend WithEvents txColumn As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents rbSearch As RadioButton
    Friend WithEvents rbEdit As RadioButton
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
End Class
