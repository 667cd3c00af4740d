<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Ilosc_Pozycji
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Ilosc_Pozycji))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button_Zamknij = New System.Windows.Forms.Button()
        Me.Button_Anuluj = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label_Poprzednia_Rabat = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Nowa_Rabat = New System.Windows.Forms.NumericUpDown()
        Me.Label_Poprzednia_Cena = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Nowa_Cena = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label_Poprzednia_Ilosc = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label_Nazwa = New System.Windows.Forms.Label()
        Me.Label_Indeks = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Nowa_Ilosc = New System.Windows.Forms.NumericUpDown()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDown_Nowa_Rabat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Nowa_Cena, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Nowa_Ilosc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_Zamknij
        '
        Me.Button_Zamknij.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Zamknij.BackgroundImage = CType(resources.GetObject("Button_Zamknij.BackgroundImage"), System.Drawing.Image)
        Me.Button_Zamknij.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Zamknij.Image = CType(resources.GetObject("Button_Zamknij.Image"), System.Drawing.Image)
        Me.Button_Zamknij.Location = New System.Drawing.Point(384, 206)
        Me.Button_Zamknij.Name = "Button_Zamknij"
        Me.Button_Zamknij.Size = New System.Drawing.Size(37, 37)
        Me.Button_Zamknij.TabIndex = 20
        Me.Button_Zamknij.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Zamknij.UseVisualStyleBackColor = True
        '
        'Button_Anuluj
        '
        Me.Button_Anuluj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Anuluj.BackgroundImage = CType(resources.GetObject("Button_Anuluj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Anuluj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Anuluj.Image = CType(resources.GetObject("Button_Anuluj.Image"), System.Drawing.Image)
        Me.Button_Anuluj.Location = New System.Drawing.Point(427, 206)
        Me.Button_Anuluj.Name = "Button_Anuluj"
        Me.Button_Anuluj.Size = New System.Drawing.Size(37, 37)
        Me.Button_Anuluj.TabIndex = 22
        Me.Button_Anuluj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Anuluj.UseVisualStyleBackColor = True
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(461, 195)
        Me.TableLayoutPanel1.TabIndex = 25
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label_Poprzednia_Rabat)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.NumericUpDown_Nowa_Rabat)
        Me.Panel1.Controls.Add(Me.Label_Poprzednia_Cena)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.NumericUpDown_Nowa_Cena)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label_Poprzednia_Ilosc)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label_Nazwa)
        Me.Panel1.Controls.Add(Me.Label_Indeks)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.NumericUpDown_Nowa_Ilosc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(455, 189)
        Me.Panel1.TabIndex = 0
        '
        'Label_Poprzednia_Rabat
        '
        Me.Label_Poprzednia_Rabat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Poprzednia_Rabat.BackColor = System.Drawing.Color.White
        Me.Label_Poprzednia_Rabat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Poprzednia_Rabat.Location = New System.Drawing.Point(82, 155)
        Me.Label_Poprzednia_Rabat.Name = "Label_Poprzednia_Rabat"
        Me.Label_Poprzednia_Rabat.Size = New System.Drawing.Size(118, 20)
        Me.Label_Poprzednia_Rabat.TabIndex = 56
        Me.Label_Poprzednia_Rabat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 158)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "rabat"
        '
        'NumericUpDown_Nowa_Rabat
        '
        Me.NumericUpDown_Nowa_Rabat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown_Nowa_Rabat.DecimalPlaces = 2
        Me.NumericUpDown_Nowa_Rabat.Location = New System.Drawing.Point(340, 155)
        Me.NumericUpDown_Nowa_Rabat.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.NumericUpDown_Nowa_Rabat.Name = "NumericUpDown_Nowa_Rabat"
        Me.NumericUpDown_Nowa_Rabat.Size = New System.Drawing.Size(109, 20)
        Me.NumericUpDown_Nowa_Rabat.TabIndex = 54
        Me.NumericUpDown_Nowa_Rabat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_Poprzednia_Cena
        '
        Me.Label_Poprzednia_Cena.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Poprzednia_Cena.BackColor = System.Drawing.Color.White
        Me.Label_Poprzednia_Cena.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Poprzednia_Cena.Location = New System.Drawing.Point(82, 125)
        Me.Label_Poprzednia_Cena.Name = "Label_Poprzednia_Cena"
        Me.Label_Poprzednia_Cena.Size = New System.Drawing.Size(118, 20)
        Me.Label_Poprzednia_Cena.TabIndex = 53
        Me.Label_Poprzednia_Cena.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "cena"
        '
        'NumericUpDown_Nowa_Cena
        '
        Me.NumericUpDown_Nowa_Cena.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown_Nowa_Cena.DecimalPlaces = 2
        Me.NumericUpDown_Nowa_Cena.Location = New System.Drawing.Point(340, 125)
        Me.NumericUpDown_Nowa_Cena.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.NumericUpDown_Nowa_Cena.Name = "NumericUpDown_Nowa_Cena"
        Me.NumericUpDown_Nowa_Cena.Size = New System.Drawing.Size(109, 20)
        Me.NumericUpDown_Nowa_Cena.TabIndex = 51
        Me.NumericUpDown_Nowa_Cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(328, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Nowa wartość"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(79, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Obecna wartość"
        '
        'Label_Poprzednia_Ilosc
        '
        Me.Label_Poprzednia_Ilosc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Poprzednia_Ilosc.BackColor = System.Drawing.Color.White
        Me.Label_Poprzednia_Ilosc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Poprzednia_Ilosc.Location = New System.Drawing.Point(82, 96)
        Me.Label_Poprzednia_Ilosc.Name = "Label_Poprzednia_Ilosc"
        Me.Label_Poprzednia_Ilosc.Size = New System.Drawing.Size(118, 20)
        Me.Label_Poprzednia_Ilosc.TabIndex = 48
        Me.Label_Poprzednia_Ilosc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "ilość"
        '
        'Label_Nazwa
        '
        Me.Label_Nazwa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Nazwa.BackColor = System.Drawing.Color.White
        Me.Label_Nazwa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Nazwa.Location = New System.Drawing.Point(52, 38)
        Me.Label_Nazwa.Name = "Label_Nazwa"
        Me.Label_Nazwa.Size = New System.Drawing.Size(397, 20)
        Me.Label_Nazwa.TabIndex = 46
        Me.Label_Nazwa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Indeks
        '
        Me.Label_Indeks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Indeks.BackColor = System.Drawing.Color.White
        Me.Label_Indeks.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Indeks.Location = New System.Drawing.Point(52, 12)
        Me.Label_Indeks.Name = "Label_Indeks"
        Me.Label_Indeks.Size = New System.Drawing.Size(192, 20)
        Me.Label_Indeks.TabIndex = 45
        Me.Label_Indeks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Nazwa"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Indeks"
        '
        'NumericUpDown_Nowa_Ilosc
        '
        Me.NumericUpDown_Nowa_Ilosc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown_Nowa_Ilosc.Location = New System.Drawing.Point(340, 96)
        Me.NumericUpDown_Nowa_Ilosc.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.NumericUpDown_Nowa_Ilosc.Name = "NumericUpDown_Nowa_Ilosc"
        Me.NumericUpDown_Nowa_Ilosc.Size = New System.Drawing.Size(109, 20)
        Me.NumericUpDown_Nowa_Ilosc.TabIndex = 42
        Me.NumericUpDown_Nowa_Ilosc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Indeks"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn3.HeaderText = "Nazwa"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn4.HeaderText = "z magazynu"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn5.HeaderText = "Dostępna ilość"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'Form_Ilosc_Pozycji
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(467, 245)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Button_Anuluj)
        Me.Controls.Add(Me.Button_Zamknij)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Ilosc_Pozycji"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ilość na pozycji"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDown_Nowa_Rabat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Nowa_Cena, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Nowa_Ilosc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Button_Zamknij As System.Windows.Forms.Button
    Friend WithEvents Button_Anuluj As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label_Poprzednia_Rabat As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Nowa_Rabat As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label_Poprzednia_Cena As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Nowa_Cena As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label_Poprzednia_Ilosc As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label_Nazwa As System.Windows.Forms.Label
    Friend WithEvents Label_Indeks As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Nowa_Ilosc As System.Windows.Forms.NumericUpDown
End Class
