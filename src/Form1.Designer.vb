<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbn_execute = New System.Windows.Forms.Button()
        Me.chk_keep = New System.Windows.Forms.CheckBox()
        Me.NUD_lowV = New System.Windows.Forms.NumericUpDown()
        Me.lbl_soilV = New System.Windows.Forms.Label()
        Me.tbx_LonDMS = New System.Windows.Forms.TextBox()
        Me.tbx_LatDMS = New System.Windows.Forms.TextBox()
        Me.tbx_DateTime = New System.Windows.Forms.TextBox()
        Me.tbx_LonDD = New System.Windows.Forms.TextBox()
        Me.tbx_LatDD = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pbx_VR = New System.Windows.Forms.PictureBox()
        Me.tbx_image = New System.Windows.Forms.TextBox()
        Me.cbn_image = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pbx_sky = New System.Windows.Forms.PictureBox()
        Me.pbx_thre = New System.Windows.Forms.PictureBox()
        Me.pbx_high = New System.Windows.Forms.PictureBox()
        Me.pbx_low = New System.Windows.Forms.PictureBox()
        Me.cbn_clip = New System.Windows.Forms.Button()
        Me.lbl_Vhigh = New System.Windows.Forms.Label()
        Me.lbl_Vlow = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.NUD_lowV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbx_VR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbx_sky, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbx_thre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbx_high, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbx_low, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbn_execute
        '
        Me.cbn_execute.Location = New System.Drawing.Point(528, 6)
        Me.cbn_execute.Name = "cbn_execute"
        Me.cbn_execute.Size = New System.Drawing.Size(75, 23)
        Me.cbn_execute.TabIndex = 63
        Me.cbn_execute.Text = "評価"
        Me.cbn_execute.UseVisualStyleBackColor = True
        '
        'chk_keep
        '
        Me.chk_keep.AutoSize = True
        Me.chk_keep.Checked = True
        Me.chk_keep.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_keep.Location = New System.Drawing.Point(623, 10)
        Me.chk_keep.Name = "chk_keep"
        Me.chk_keep.Size = New System.Drawing.Size(181, 16)
        Me.chk_keep.TabIndex = 62
        Me.chk_keep.Text = "処理した画像をファイルとして残す"
        Me.chk_keep.UseVisualStyleBackColor = True
        '
        'NUD_lowV
        '
        Me.NUD_lowV.Location = New System.Drawing.Point(749, 175)
        Me.NUD_lowV.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NUD_lowV.Name = "NUD_lowV"
        Me.NUD_lowV.Size = New System.Drawing.Size(40, 19)
        Me.NUD_lowV.TabIndex = 59
        Me.NUD_lowV.Value = New Decimal(New Integer() {224, 0, 0, 0})
        '
        'lbl_soilV
        '
        Me.lbl_soilV.AutoSize = True
        Me.lbl_soilV.Location = New System.Drawing.Point(621, 177)
        Me.lbl_soilV.Name = "lbl_soilV"
        Me.lbl_soilV.Size = New System.Drawing.Size(111, 12)
        Me.lbl_soilV.TabIndex = 57
        Me.lbl_soilV.Text = "V:明度の下限(0-255)"
        '
        'tbx_LonDMS
        '
        Me.tbx_LonDMS.Location = New System.Drawing.Point(749, 68)
        Me.tbx_LonDMS.Name = "tbx_LonDMS"
        Me.tbx_LonDMS.Size = New System.Drawing.Size(120, 19)
        Me.tbx_LonDMS.TabIndex = 50
        '
        'tbx_LatDMS
        '
        Me.tbx_LatDMS.Location = New System.Drawing.Point(749, 40)
        Me.tbx_LatDMS.Name = "tbx_LatDMS"
        Me.tbx_LatDMS.Size = New System.Drawing.Size(120, 19)
        Me.tbx_LatDMS.TabIndex = 49
        '
        'tbx_DateTime
        '
        Me.tbx_DateTime.Location = New System.Drawing.Point(623, 95)
        Me.tbx_DateTime.Name = "tbx_DateTime"
        Me.tbx_DateTime.Size = New System.Drawing.Size(120, 19)
        Me.tbx_DateTime.TabIndex = 48
        '
        'tbx_LonDD
        '
        Me.tbx_LonDD.Location = New System.Drawing.Point(623, 68)
        Me.tbx_LonDD.Name = "tbx_LonDD"
        Me.tbx_LonDD.Size = New System.Drawing.Size(120, 19)
        Me.tbx_LonDD.TabIndex = 47
        '
        'tbx_LatDD
        '
        Me.tbx_LatDD.Location = New System.Drawing.Point(623, 40)
        Me.tbx_LatDD.Name = "tbx_LatDD"
        Me.tbx_LatDD.Size = New System.Drawing.Size(120, 19)
        Me.tbx_LatDD.TabIndex = 46
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(535, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "撮影日時"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(535, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "経度"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(535, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "緯度"
        '
        'pbx_VR
        '
        Me.pbx_VR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbx_VR.Location = New System.Drawing.Point(15, 40)
        Me.pbx_VR.Name = "pbx_VR"
        Me.pbx_VR.Size = New System.Drawing.Size(500, 250)
        Me.pbx_VR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbx_VR.TabIndex = 40
        Me.pbx_VR.TabStop = False
        '
        'tbx_image
        '
        Me.tbx_image.Location = New System.Drawing.Point(95, 10)
        Me.tbx_image.Name = "tbx_image"
        Me.tbx_image.Size = New System.Drawing.Size(300, 19)
        Me.tbx_image.TabIndex = 39
        '
        'cbn_image
        '
        Me.cbn_image.Location = New System.Drawing.Point(15, 8)
        Me.cbn_image.Name = "cbn_image"
        Me.cbn_image.Size = New System.Drawing.Size(75, 23)
        Me.cbn_image.TabIndex = 38
        Me.cbn_image.Text = "画像"
        Me.cbn_image.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'pbx_sky
        '
        Me.pbx_sky.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbx_sky.Location = New System.Drawing.Point(15, 297)
        Me.pbx_sky.Name = "pbx_sky"
        Me.pbx_sky.Size = New System.Drawing.Size(248, 248)
        Me.pbx_sky.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbx_sky.TabIndex = 64
        Me.pbx_sky.TabStop = False
        '
        'pbx_thre
        '
        Me.pbx_thre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbx_thre.Location = New System.Drawing.Point(267, 297)
        Me.pbx_thre.Name = "pbx_thre"
        Me.pbx_thre.Size = New System.Drawing.Size(248, 248)
        Me.pbx_thre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbx_thre.TabIndex = 65
        Me.pbx_thre.TabStop = False
        '
        'pbx_high
        '
        Me.pbx_high.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbx_high.Location = New System.Drawing.Point(521, 297)
        Me.pbx_high.Name = "pbx_high"
        Me.pbx_high.Size = New System.Drawing.Size(248, 248)
        Me.pbx_high.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbx_high.TabIndex = 66
        Me.pbx_high.TabStop = False
        '
        'pbx_low
        '
        Me.pbx_low.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbx_low.Location = New System.Drawing.Point(775, 297)
        Me.pbx_low.Name = "pbx_low"
        Me.pbx_low.Size = New System.Drawing.Size(248, 248)
        Me.pbx_low.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbx_low.TabIndex = 67
        Me.pbx_low.TabStop = False
        '
        'cbn_clip
        '
        Me.cbn_clip.Location = New System.Drawing.Point(528, 172)
        Me.cbn_clip.Name = "cbn_clip"
        Me.cbn_clip.Size = New System.Drawing.Size(75, 23)
        Me.cbn_clip.TabIndex = 68
        Me.cbn_clip.Text = "天空写真"
        Me.cbn_clip.UseVisualStyleBackColor = True
        '
        'lbl_Vhigh
        '
        Me.lbl_Vhigh.AutoSize = True
        Me.lbl_Vhigh.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Vhigh.Location = New System.Drawing.Point(518, 548)
        Me.lbl_Vhigh.Name = "lbl_Vhigh"
        Me.lbl_Vhigh.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Vhigh.TabIndex = 70
        Me.lbl_Vhigh.Text = "参考画像"
        '
        'lbl_Vlow
        '
        Me.lbl_Vlow.AutoSize = True
        Me.lbl_Vlow.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Vlow.Location = New System.Drawing.Point(772, 548)
        Me.lbl_Vlow.Name = "lbl_Vlow"
        Me.lbl_Vlow.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Vlow.TabIndex = 71
        Me.lbl_Vlow.Text = "参考画像"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 548)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "天空写真"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(264, 548)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "抽出画像"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 572)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_Vlow)
        Me.Controls.Add(Me.lbl_Vhigh)
        Me.Controls.Add(Me.cbn_clip)
        Me.Controls.Add(Me.pbx_low)
        Me.Controls.Add(Me.pbx_high)
        Me.Controls.Add(Me.pbx_thre)
        Me.Controls.Add(Me.pbx_sky)
        Me.Controls.Add(Me.cbn_execute)
        Me.Controls.Add(Me.chk_keep)
        Me.Controls.Add(Me.NUD_lowV)
        Me.Controls.Add(Me.lbl_soilV)
        Me.Controls.Add(Me.tbx_LonDMS)
        Me.Controls.Add(Me.tbx_LatDMS)
        Me.Controls.Add(Me.tbx_DateTime)
        Me.Controls.Add(Me.tbx_LonDD)
        Me.Controls.Add(Me.tbx_LatDD)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.pbx_VR)
        Me.Controls.Add(Me.tbx_image)
        Me.Controls.Add(Me.cbn_image)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.NUD_lowV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbx_VR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbx_sky, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbx_thre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbx_high, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbx_low, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cbn_execute As Button
    Friend WithEvents chk_keep As CheckBox
    Friend WithEvents NUD_lowV As NumericUpDown
    Friend WithEvents lbl_soilV As Label
    Friend WithEvents tbx_LonDMS As TextBox
    Friend WithEvents tbx_LatDMS As TextBox
    Friend WithEvents tbx_DateTime As TextBox
    Friend WithEvents tbx_LonDD As TextBox
    Friend WithEvents tbx_LatDD As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents pbx_VR As PictureBox
    Friend WithEvents tbx_image As TextBox
    Friend WithEvents cbn_image As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents pbx_sky As PictureBox
    Friend WithEvents pbx_thre As PictureBox
    Friend WithEvents pbx_high As PictureBox
    Friend WithEvents pbx_low As PictureBox
    Friend WithEvents cbn_clip As Button
    Friend WithEvents lbl_Vhigh As Label
    Friend WithEvents lbl_Vlow As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
