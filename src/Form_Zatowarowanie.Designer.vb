<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Zatowarowanie
    Inherits JK_Bibliotekax_4.Form_Pusta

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Zatowarowanie))
        Me.Button_Pomoc = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button_Zapisz = New System.Windows.Forms.Button()
        Me.Button_Odswiez = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.JK_Panel1 = New JK_Bibliotekax_4.JK_Panel()
        Me.JK_Panel2 = New JK_Bibliotekax_4.JK_Panel()
        Me.JK_Panel3 = New JK_Bibliotekax_4.JK_Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        Me._Form_Opcje.ClientSize = New System.Drawing.Size(124, 0)
        Me._Form_Opcje.Location = New System.Drawing.Point(-32000, -32000)
        '
        'Button_Pomoc
        '
        Me.Button_Pomoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Pomoc.BackgroundImage = CType(resources.GetObject("Button_Pomoc.BackgroundImage"), System.Drawing.Image)
        Me.Button_Pomoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Pomoc.Image = CType(resources.GetObject("Button_Pomoc.Image"), System.Drawing.Image)
        Me.Button_Pomoc.Location = New System.Drawing.Point(950, 113)
        Me.Button_Pomoc.Name = "Button_Pomoc"
        Me.Button_Pomoc.Size = New System.Drawing.Size(37, 37)
        Me.Button_Pomoc.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button_Pomoc, "Pomoc")
        Me.Button_Pomoc.UseVisualStyleBackColor = True
        Me.Button_Pomoc.Visible = False
        '
        'ToolTip1
        '
        '
        'Button_Zapisz
        '
        Me.Button_Zapisz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Zapisz.BackgroundImage = CType(resources.GetObject("Button_Zapisz.BackgroundImage"), System.Drawing.Image)
        Me.Button_Zapisz.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Zapisz.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Zapisz.Image = CType(resources.GetObject("Button_Zapisz.Image"), System.Drawing.Image)
        Me.Button_Zapisz.Location = New System.Drawing.Point(949, 70)
        Me.Button_Zapisz.Name = "Button_Zapisz"
        Me.Button_Zapisz.Size = New System.Drawing.Size(37, 37)
        Me.Button_Zapisz.TabIndex = 1
        Me.Button_Zapisz.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Zapisz, "Zapisz i zamknij")
        Me.Button_Zapisz.UseVisualStyleBackColor = True
        '
        'Button_Odswiez
        '
        Me.Button_Odswiez.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez.Image = CType(resources.GetObject("Button_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Odswiez.Location = New System.Drawing.Point(949, 156)
        Me.Button_Odswiez.Name = "Button_Odswiez"
        Me.Button_Odswiez.Size = New System.Drawing.Size(37, 37)
        Me.Button_Odswiez.TabIndex = 75
        Me.Button_Odswiez.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Odswiez, "Odśwież formatkę")
        Me.Button_Odswiez.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Enabled = False
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button1.Image = My.Resources.ZAMIENNIK_WIRTUALNY
        Me.Button1.Location = New System.Drawing.Point(964, 407)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(17, 17)
        Me.Button1.TabIndex = 76
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button1, "Przesuń pozycję w dół")
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.JK_Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.JK_Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.JK_Panel3, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 27)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(940, 511)
        Me.TableLayoutPanel1.TabIndex = 77
        '
        'JK_Panel1
        '
        Me.JK_Panel1.BackColor = System.Drawing.Color.Transparent
        Me.JK_Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.JK_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JK_Panel1.Location = New System.Drawing.Point(6, 6)
        Me.JK_Panel1.Name = "JK_Panel1"
        Me.JK_Panel1.Size = New System.Drawing.Size(928, 339)
        Me.JK_Panel1.TabIndex = 0
        '
        'JK_Panel2
        '
        Me.JK_Panel2.BackColor = System.Drawing.Color.Transparent
        Me.JK_Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.JK_Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JK_Panel2.Location = New System.Drawing.Point(6, 354)
        Me.JK_Panel2.Name = "JK_Panel2"
        Me.JK_Panel2.Size = New System.Drawing.Size(928, 71)
        Me.JK_Panel2.TabIndex = 1
        '
        'JK_Panel3
        '
        Me.JK_Panel3.BackColor = System.Drawing.Color.Transparent
        Me.JK_Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.JK_Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JK_Panel3.Location = New System.Drawing.Point(6, 434)
        Me.JK_Panel3.Name = "JK_Panel3"
        Me.JK_Panel3.Size = New System.Drawing.Size(928, 71)
        Me.JK_Panel3.TabIndex = 2
        '
        'Timer1
        '
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown1.Location = New System.Drawing.Point(949, 199)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(39, 16)
        Me.NumericUpDown1.TabIndex = 78
        Me.NumericUpDown1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Form_Zatowarowanie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(993, 576)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button_Odswiez)
        Me.Controls.Add(Me.Button_Zapisz)
        Me.Controls.Add(Me.Button_Pomoc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(595, 576)
        Me.Name = "Form_Zatowarowanie"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Zatowarowanie"
        Me.Controls.SetChildIndex(Me.Button_Pomoc, 0)
        Me.Controls.SetChildIndex(Me.Button_Zapisz, 0)
        Me.Controls.SetChildIndex(Me.Button_Odswiez, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.NumericUpDown1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Button_Pomoc As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Button_Zapisz As System.Windows.Forms.Button
    Public WithEvents Button_Odswiez As System.Windows.Forms.Button
    Public WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents JK_Panel1 As JK_Bibliotekax_4.JK_Panel
    Friend WithEvents JK_Panel2 As JK_Bibliotekax_4.JK_Panel
    Friend WithEvents JK_Panel3 As JK_Bibliotekax_4.JK_Panel

End Class
