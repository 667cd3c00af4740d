<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form__Ilosc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form__Ilosc))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button_Zamknij = New System.Windows.Forms.Button()
        Me.DataGridView_Pozycje_RO_Ilosci = New System.Windows.Forms.DataGridView()
        Me.Button_Anuluj = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RowIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Indeks = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Magazyn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dostepne = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView_Pozycje_RO_Ilosci, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Zamknij
        '
        Me.Button_Zamknij.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Zamknij.BackgroundImage = CType(resources.GetObject("Button_Zamknij.BackgroundImage"), System.Drawing.Image)
        Me.Button_Zamknij.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Zamknij.Image = CType(resources.GetObject("Button_Zamknij.Image"), System.Drawing.Image)
        Me.Button_Zamknij.Location = New System.Drawing.Point(528, 208)
        Me.Button_Zamknij.Name = "Button_Zamknij"
        Me.Button_Zamknij.Size = New System.Drawing.Size(37, 37)
        Me.Button_Zamknij.TabIndex = 20
        Me.Button_Zamknij.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Zamknij.UseVisualStyleBackColor = True
        '
        'DataGridView_Pozycje_RO_Ilosci
        '
        Me.DataGridView_Pozycje_RO_Ilosci.AllowUserToAddRows = False
        Me.DataGridView_Pozycje_RO_Ilosci.AllowUserToDeleteRows = False
        Me.DataGridView_Pozycje_RO_Ilosci.AllowUserToResizeRows = False
        Me.DataGridView_Pozycje_RO_Ilosci.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_Pozycje_RO_Ilosci.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView_Pozycje_RO_Ilosci.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Pozycje_RO_Ilosci.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_Pozycje_RO_Ilosci.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Pozycje_RO_Ilosci.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RowIndex, Me.Indeks, Me.Nazwa, Me.Magazyn, Me.Dostepne})
        Me.DataGridView_Pozycje_RO_Ilosci.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView_Pozycje_RO_Ilosci.EnableHeadersVisualStyles = False
        Me.DataGridView_Pozycje_RO_Ilosci.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView_Pozycje_RO_Ilosci.Location = New System.Drawing.Point(5, 6)
        Me.DataGridView_Pozycje_RO_Ilosci.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.DataGridView_Pozycje_RO_Ilosci.MultiSelect = False
        Me.DataGridView_Pozycje_RO_Ilosci.Name = "DataGridView_Pozycje_RO_Ilosci"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Pozycje_RO_Ilosci.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView_Pozycje_RO_Ilosci.RowHeadersVisible = False
        Me.DataGridView_Pozycje_RO_Ilosci.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView_Pozycje_RO_Ilosci.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView_Pozycje_RO_Ilosci.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView_Pozycje_RO_Ilosci.Size = New System.Drawing.Size(587, 181)
        Me.DataGridView_Pozycje_RO_Ilosci.TabIndex = 18
        '
        'Button_Anuluj
        '
        Me.Button_Anuluj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Anuluj.BackgroundImage = CType(resources.GetObject("Button_Anuluj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Anuluj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Anuluj.Image = CType(resources.GetObject("Button_Anuluj.Image"), System.Drawing.Image)
        Me.Button_Anuluj.Location = New System.Drawing.Point(571, 208)
        Me.Button_Anuluj.Name = "Button_Anuluj"
        Me.Button_Anuluj.Size = New System.Drawing.Size(37, 37)
        Me.Button_Anuluj.TabIndex = 22
        Me.Button_Anuluj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Anuluj.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(8, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(504, 21)
        Me.ComboBox1.Sorted = True
        Me.ComboBox1.TabIndex = 23
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 202)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(518, 43)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Uzupełnij na podstawie receptury :"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(604, 199)
        Me.TableLayoutPanel1.TabIndex = 25
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DataGridView_Pozycje_RO_Ilosci)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(598, 193)
        Me.Panel1.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "RowIndex"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Indeks"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 63
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn3.HeaderText = "Nazwa"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn4.HeaderText = "z magazynu"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn5.HeaderText = "Dostępna ilość"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'RowIndex
        '
        Me.RowIndex.Frozen = True
        Me.RowIndex.HeaderText = "RowIndex"
        Me.RowIndex.Name = "RowIndex"
        Me.RowIndex.ReadOnly = True
        Me.RowIndex.Visible = False
        '
        'Indeks
        '
        Me.Indeks.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Gainsboro
        Me.Indeks.DefaultCellStyle = DataGridViewCellStyle8
        Me.Indeks.Frozen = True
        Me.Indeks.HeaderText = "Indeks"
        Me.Indeks.Name = "Indeks"
        Me.Indeks.ReadOnly = True
        Me.Indeks.Width = 63
        '
        'Nazwa
        '
        Me.Nazwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        Me.Nazwa.DefaultCellStyle = DataGridViewCellStyle9
        Me.Nazwa.HeaderText = "Nazwa"
        Me.Nazwa.Name = "Nazwa"
        Me.Nazwa.ReadOnly = True
        '
        'Magazyn
        '
        Me.Magazyn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Gainsboro
        Me.Magazyn.DefaultCellStyle = DataGridViewCellStyle10
        Me.Magazyn.HeaderText = "z magazynu"
        Me.Magazyn.Name = "Magazyn"
        Me.Magazyn.ReadOnly = True
        Me.Magazyn.Width = 87
        '
        'Dostepne
        '
        Me.Dostepne.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle11.Format = "N0"
        DataGridViewCellStyle11.NullValue = "0"
        Me.Dostepne.DefaultCellStyle = DataGridViewCellStyle11
        Me.Dostepne.HeaderText = "Dostępna ilość"
        Me.Dostepne.MinimumWidth = 100
        Me.Dostepne.Name = "Dostepne"
        Me.Dostepne.ReadOnly = True
        '
        'Form__Ilosc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(611, 247)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_Anuluj)
        Me.Controls.Add(Me.Button_Zamknij)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form__Ilosc"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ilość dodawanych pozycji"
        CType(Me.DataGridView_Pozycje_RO_Ilosci, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Button_Zamknij As System.Windows.Forms.Button
    Friend WithEvents DataGridView_Pozycje_RO_Ilosci As System.Windows.Forms.DataGridView
    Friend WithEvents Button_Anuluj As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RowIndex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Indeks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Magazyn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dostepne As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
