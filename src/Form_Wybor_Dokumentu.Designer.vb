<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_Wybor_Dokumentu
    Inherits JK_Bibliotekax_4.Form_Pusta

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Wybor_Dokumentu))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.JK_Panel1 = New JK_Bibliotekax_4.JK_Panel()
        Me.RadioButton_FS = New System.Windows.Forms.RadioButton()
        Me.RadioButton_RO = New System.Windows.Forms.RadioButton()
        Me.RadioButton_WZ = New System.Windows.Forms.RadioButton()
        Me.Button_Odswiez = New System.Windows.Forms.Button()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.RadioButton_ZD = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Form_Opcje
        '
        Me._Form_Opcje.ClientSize = New System.Drawing.Size(0, 0)
        Me._Form_Opcje.Location = New System.Drawing.Point(-32000, -32000)
        Me._Form_Opcje.WindowState = System.Windows.Forms.FormWindowState.Minimized
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.JK_Panel1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 27)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(547, 318)
        Me.TableLayoutPanel1.TabIndex = 79
        '
        'JK_Panel1
        '
        Me.JK_Panel1.BackColor = System.Drawing.Color.Transparent
        Me.JK_Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.JK_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JK_Panel1.Location = New System.Drawing.Point(6, 6)
        Me.JK_Panel1.Name = "JK_Panel1"
        Me.JK_Panel1.Size = New System.Drawing.Size(535, 306)
        Me.JK_Panel1.TabIndex = 0
        '
        'RadioButton_FS
        '
        Me.RadioButton_FS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_FS.AutoSize = True
        Me.RadioButton_FS.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_FS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_FS.Location = New System.Drawing.Point(575, 161)
        Me.RadioButton_FS.Name = "RadioButton_FS"
        Me.RadioButton_FS.Size = New System.Drawing.Size(37, 17)
        Me.RadioButton_FS.TabIndex = 0
        Me.RadioButton_FS.Text = "FS"
        Me.RadioButton_FS.UseVisualStyleBackColor = False
        '
        'RadioButton_RO
        '
        Me.RadioButton_RO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_RO.AutoSize = True
        Me.RadioButton_RO.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_RO.Checked = True
        Me.RadioButton_RO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_RO.Location = New System.Drawing.Point(575, 184)
        Me.RadioButton_RO.Name = "RadioButton_RO"
        Me.RadioButton_RO.Size = New System.Drawing.Size(40, 17)
        Me.RadioButton_RO.TabIndex = 1
        Me.RadioButton_RO.TabStop = True
        Me.RadioButton_RO.Text = "RO"
        Me.RadioButton_RO.UseVisualStyleBackColor = False
        '
        'RadioButton_WZ
        '
        Me.RadioButton_WZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_WZ.AutoSize = True
        Me.RadioButton_WZ.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_WZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_WZ.Location = New System.Drawing.Point(575, 207)
        Me.RadioButton_WZ.Name = "RadioButton_WZ"
        Me.RadioButton_WZ.Size = New System.Drawing.Size(42, 17)
        Me.RadioButton_WZ.TabIndex = 2
        Me.RadioButton_WZ.Text = "WZ"
        Me.RadioButton_WZ.UseVisualStyleBackColor = False
        '
        'Button_Odswiez
        '
        Me.Button_Odswiez.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez.Image = CType(resources.GetObject("Button_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Odswiez.Location = New System.Drawing.Point(573, 113)
        Me.Button_Odswiez.Name = "Button_Odswiez"
        Me.Button_Odswiez.Size = New System.Drawing.Size(37, 37)
        Me.Button_Odswiez.TabIndex = 82
        Me.Button_Odswiez.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Odswiez.UseVisualStyleBackColor = True
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.BackgroundImage = CType(resources.GetObject("Button_OK.BackgroundImage"), System.Drawing.Image)
        Me.Button_OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_OK.Enabled = False
        Me.Button_OK.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_OK.Image = CType(resources.GetObject("Button_OK.Image"), System.Drawing.Image)
        Me.Button_OK.Location = New System.Drawing.Point(573, 70)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(37, 37)
        Me.Button_OK.TabIndex = 80
        Me.Button_OK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'RadioButton_ZD
        '
        Me.RadioButton_ZD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_ZD.AutoSize = True
        Me.RadioButton_ZD.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_ZD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_ZD.Location = New System.Drawing.Point(575, 230)
        Me.RadioButton_ZD.Name = "RadioButton_ZD"
        Me.RadioButton_ZD.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_ZD.TabIndex = 83
        Me.RadioButton_ZD.Text = "ZD"
        Me.RadioButton_ZD.UseVisualStyleBackColor = False
        '
        'Form_Wybor_Dokumentu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(622, 383)
        Me.Controls.Add(Me.RadioButton_ZD)
        Me.Controls.Add(Me.Button_Odswiez)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.RadioButton_WZ)
        Me.Controls.Add(Me.RadioButton_RO)
        Me.Controls.Add(Me.RadioButton_FS)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(622, 259)
        Me.Name = "Form_Wybor_Dokumentu"
        Me.Text = "Zatowarowanie - wybór dokumentu"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.RadioButton_FS, 0)
        Me.Controls.SetChildIndex(Me.RadioButton_RO, 0)
        Me.Controls.SetChildIndex(Me.RadioButton_WZ, 0)
        Me.Controls.SetChildIndex(Me.Button_OK, 0)
        Me.Controls.SetChildIndex(Me.Button_Odswiez, 0)
        Me.Controls.SetChildIndex(Me.RadioButton_ZD, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents RadioButton_WZ As RadioButton
    Friend WithEvents RadioButton_RO As RadioButton
    Friend WithEvents RadioButton_FS As RadioButton
    Public WithEvents Button_Odswiez As Button
    Public WithEvents Button_OK As Button
    Friend WithEvents JK_Panel1 As JK_Bibliotekax_4.JK_Panel
    Friend WithEvents RadioButton_ZD As RadioButton
End Class
