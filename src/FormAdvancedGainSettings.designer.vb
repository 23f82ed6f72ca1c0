<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAdvancedGainSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAdvancedGainSettings))
        Me.lString = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbKps = New System.Windows.Forms.TextBox()
        Me.tbKis = New System.Windows.Forms.TextBox()
        Me.tbKds = New System.Windows.Forms.TextBox()
        Me.barKps = New System.Windows.Forms.TrackBar()
        Me.barKis = New System.Windows.Forms.TrackBar()
        Me.barKds = New System.Windows.Forms.TrackBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btMoreInfo = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbKpp = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.barKpp = New System.Windows.Forms.TrackBar()
        Me.tbString = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbKdp = New System.Windows.Forms.TextBox()
        Me.tbKip = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.barKdp = New System.Windows.Forms.TrackBar()
        Me.barKip = New System.Windows.Forms.TrackBar()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tbKpff = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.barKpff = New System.Windows.Forms.TrackBar()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape9 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btDefault = New System.Windows.Forms.Button()
        CType(Me.barKps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barKis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barKds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barKpp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barKdp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barKip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barKpff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lString
        '
        Me.lString.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lString.AutoSize = True
        Me.lString.Location = New System.Drawing.Point(39, 389)
        Me.lString.Name = "lString"
        Me.lString.Size = New System.Drawing.Size(87, 13)
        Me.lString.TabIndex = 183
        Me.lString.Text = "Command String:"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOK.Location = New System.Drawing.Point(364, 430)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCancel.Location = New System.Drawing.Point(445, 430)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(39, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 185
        Me.Label2.Text = "Kps"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(39, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 13)
        Me.Label3.TabIndex = 186
        Me.Label3.Text = "Kis"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(39, 246)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 187
        Me.Label4.Text = "Kds"
        '
        'tbKps
        '
        Me.tbKps.Location = New System.Drawing.Point(93, 91)
        Me.tbKps.Name = "tbKps"
        Me.tbKps.Size = New System.Drawing.Size(60, 20)
        Me.tbKps.TabIndex = 0
        Me.tbKps.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbKis
        '
        Me.tbKis.Location = New System.Drawing.Point(93, 167)
        Me.tbKis.Name = "tbKis"
        Me.tbKis.Size = New System.Drawing.Size(60, 20)
        Me.tbKis.TabIndex = 1
        Me.tbKis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbKds
        '
        Me.tbKds.Location = New System.Drawing.Point(93, 243)
        Me.tbKds.Name = "tbKds"
        Me.tbKds.Size = New System.Drawing.Size(60, 20)
        Me.tbKds.TabIndex = 2
        Me.tbKds.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'barKps
        '
        Me.barKps.BackColor = System.Drawing.Color.LightSkyBlue
        Me.barKps.LargeChange = 10
        Me.barKps.Location = New System.Drawing.Point(197, 91)
        Me.barKps.Maximum = 10000
        Me.barKps.Name = "barKps"
        Me.barKps.Size = New System.Drawing.Size(169, 45)
        Me.barKps.TabIndex = 8
        Me.barKps.TickFrequency = 1000
        Me.barKps.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'barKis
        '
        Me.barKis.BackColor = System.Drawing.Color.LightSkyBlue
        Me.barKis.LargeChange = 10
        Me.barKis.Location = New System.Drawing.Point(197, 167)
        Me.barKis.Maximum = 10000
        Me.barKis.Name = "barKis"
        Me.barKis.Size = New System.Drawing.Size(169, 45)
        Me.barKis.TabIndex = 9
        Me.barKis.TickFrequency = 1000
        Me.barKis.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'barKds
        '
        Me.barKds.BackColor = System.Drawing.Color.LightSkyBlue
        Me.barKds.LargeChange = 10
        Me.barKds.Location = New System.Drawing.Point(197, 243)
        Me.barKds.Maximum = 10000
        Me.barKds.Name = "barKds"
        Me.barKds.Size = New System.Drawing.Size(169, 45)
        Me.barKds.TabIndex = 10
        Me.barKds.TickFrequency = 1000
        Me.barKds.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(180, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 195
        Me.Label8.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(180, 170)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 195
        Me.Label9.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(180, 244)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 13)
        Me.Label10.TabIndex = 195
        Me.Label10.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(372, 94)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 195
        Me.Label12.Text = "10000"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(372, 170)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 195
        Me.Label13.Text = "10000"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(372, 246)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 13)
        Me.Label14.TabIndex = 195
        Me.Label14.Text = "10000"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(175, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 13)
        Me.Label17.TabIndex = 196
        Me.Label17.Text = "Proportional Gain"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(180, 139)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(67, 13)
        Me.Label18.TabIndex = 196
        Me.Label18.Text = "Integral Gain"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(175, 215)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(83, 13)
        Me.Label19.TabIndex = 196
        Me.Label19.Text = "Derivative Gain "
        '
        'btMoreInfo
        '
        Me.btMoreInfo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btMoreInfo.Location = New System.Drawing.Point(762, 430)
        Me.btMoreInfo.Name = "btMoreInfo"
        Me.btMoreInfo.Size = New System.Drawing.Size(75, 23)
        Me.btMoreInfo.TabIndex = 7
        Me.btMoreInfo.Text = "Help"
        Me.btMoreInfo.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(580, 58)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 13)
        Me.Label16.TabIndex = 202
        Me.Label16.Text = "Proportional Gain"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(802, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 200
        Me.Label7.Text = "10000"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(610, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 13)
        Me.Label6.TabIndex = 201
        Me.Label6.Text = "0"
        '
        'tbKpp
        '
        Me.tbKpp.Location = New System.Drawing.Point(523, 87)
        Me.tbKpp.Name = "tbKpp"
        Me.tbKpp.Size = New System.Drawing.Size(60, 20)
        Me.tbKpp.TabIndex = 3
        Me.tbKpp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(469, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 197
        Me.Label1.Text = "Kpp"
        '
        'barKpp
        '
        Me.barKpp.BackColor = System.Drawing.Color.LightSkyBlue
        Me.barKpp.LargeChange = 10
        Me.barKpp.Location = New System.Drawing.Point(627, 87)
        Me.barKpp.Maximum = 10000
        Me.barKpp.Name = "barKpp"
        Me.barKpp.Size = New System.Drawing.Size(169, 45)
        Me.barKpp.TabIndex = 11
        Me.barKpp.TickFrequency = 1000
        Me.barKpp.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbString
        '
        Me.tbString.AutoSize = True
        Me.tbString.Location = New System.Drawing.Point(134, 389)
        Me.tbString.Name = "tbString"
        Me.tbString.Size = New System.Drawing.Size(14, 13)
        Me.tbString.TabIndex = 203
        Me.tbString.Text = "A"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(593, 215)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 13)
        Me.Label21.TabIndex = 214
        Me.Label21.Text = "Derivative Gain "
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(593, 135)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 13)
        Me.Label22.TabIndex = 215
        Me.Label22.Text = "Integral Gain "
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(802, 244)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 13)
        Me.Label23.TabIndex = 211
        Me.Label23.Text = "10000"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(802, 170)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 13)
        Me.Label24.TabIndex = 210
        Me.Label24.Text = "10000"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(610, 244)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(13, 13)
        Me.Label25.TabIndex = 213
        Me.Label25.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(610, 170)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(13, 13)
        Me.Label26.TabIndex = 212
        Me.Label26.Text = "0"
        '
        'tbKdp
        '
        Me.tbKdp.Location = New System.Drawing.Point(523, 243)
        Me.tbKdp.Name = "tbKdp"
        Me.tbKdp.Size = New System.Drawing.Size(60, 20)
        Me.tbKdp.TabIndex = 205
        Me.tbKdp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbKip
        '
        Me.tbKip.Location = New System.Drawing.Point(523, 167)
        Me.tbKip.Name = "tbKip"
        Me.tbKip.Size = New System.Drawing.Size(60, 20)
        Me.tbKip.TabIndex = 204
        Me.tbKip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(469, 246)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(26, 13)
        Me.Label27.TabIndex = 209
        Me.Label27.Text = "Kdp"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(469, 170)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(22, 13)
        Me.Label28.TabIndex = 208
        Me.Label28.Text = "Kip"
        '
        'barKdp
        '
        Me.barKdp.BackColor = System.Drawing.Color.LightSkyBlue
        Me.barKdp.LargeChange = 10
        Me.barKdp.Location = New System.Drawing.Point(627, 243)
        Me.barKdp.Maximum = 10000
        Me.barKdp.Name = "barKdp"
        Me.barKdp.Size = New System.Drawing.Size(169, 45)
        Me.barKdp.TabIndex = 207
        Me.barKdp.TickFrequency = 1000
        Me.barKdp.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'barKip
        '
        Me.barKip.BackColor = System.Drawing.Color.LightSkyBlue
        Me.barKip.LargeChange = 10
        Me.barKip.Location = New System.Drawing.Point(627, 167)
        Me.barKip.Maximum = 10000
        Me.barKip.Name = "barKip"
        Me.barKip.Size = New System.Drawing.Size(169, 45)
        Me.barKip.TabIndex = 206
        Me.barKip.TickFrequency = 1000
        Me.barKip.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(593, 291)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 13)
        Me.Label29.TabIndex = 221
        Me.Label29.Text = "Feed Forward"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(802, 319)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(37, 13)
        Me.Label30.TabIndex = 219
        Me.Label30.Text = "10000"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(610, 319)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 220
        Me.Label31.Text = "0"
        '
        'tbKpff
        '
        Me.tbKpff.Location = New System.Drawing.Point(523, 316)
        Me.tbKpff.Name = "tbKpff"
        Me.tbKpff.Size = New System.Drawing.Size(60, 20)
        Me.tbKpff.TabIndex = 216
        Me.tbKpff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(469, 323)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(26, 13)
        Me.Label32.TabIndex = 218
        Me.Label32.Text = "Kpff"
        '
        'barKpff
        '
        Me.barKpff.BackColor = System.Drawing.Color.LightSkyBlue
        Me.barKpff.LargeChange = 10
        Me.barKpff.Location = New System.Drawing.Point(627, 319)
        Me.barKpff.Maximum = 10000
        Me.barKpff.Name = "barKpff"
        Me.barKpff.Size = New System.Drawing.Size(169, 45)
        Me.barKpff.TabIndex = 217
        Me.barKpff.TickFrequency = 1000
        Me.barKpff.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape6, Me.LineShape5, Me.LineShape4, Me.LineShape1, Me.LineShape9, Me.LineShape8, Me.LineShape7, Me.LineShape3, Me.LineShape2})
        Me.ShapeContainer1.Size = New System.Drawing.Size(876, 475)
        Me.ShapeContainer1.TabIndex = 222
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape6
        '
        Me.LineShape6.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.LineShape6.Name = "LineShape6"
        Me.LineShape6.X1 = 479
        Me.LineShape6.X2 = 802
        Me.LineShape6.Y1 = 297
        Me.LineShape6.Y2 = 297
        '
        'LineShape5
        '
        Me.LineShape5.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = 479
        Me.LineShape5.X2 = 802
        Me.LineShape5.Y1 = 221
        Me.LineShape5.Y2 = 221
        '
        'LineShape4
        '
        Me.LineShape4.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 479
        Me.LineShape4.X2 = 802
        Me.LineShape4.Y1 = 142
        Me.LineShape4.Y2 = 142
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 479
        Me.LineShape1.X2 = 802
        Me.LineShape1.Y1 = 65
        Me.LineShape1.Y2 = 65
        '
        'LineShape9
        '
        Me.LineShape9.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.LineShape9.Name = "LineShape9"
        Me.LineShape9.X1 = 56
        Me.LineShape9.X2 = 379
        Me.LineShape9.Y1 = 223
        Me.LineShape9.Y2 = 223
        '
        'LineShape8
        '
        Me.LineShape8.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.LineShape8.Name = "LineShape8"
        Me.LineShape8.X1 = 56
        Me.LineShape8.X2 = 379
        Me.LineShape8.Y1 = 147
        Me.LineShape8.Y2 = 147
        '
        'LineShape7
        '
        Me.LineShape7.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.LineShape7.Name = "LineShape7"
        Me.LineShape7.X1 = 56
        Me.LineShape7.X2 = 379
        Me.LineShape7.Y1 = 65
        Me.LineShape7.Y2 = 65
        '
        'LineShape3
        '
        Me.LineShape3.BorderColor = System.Drawing.Color.SlateGray
        Me.LineShape3.BorderWidth = 2
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 16
        Me.LineShape3.X2 = 862
        Me.LineShape3.Y1 = 30
        Me.LineShape3.Y2 = 31
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.Color.SlateGray
        Me.LineShape2.BorderWidth = 2
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 439
        Me.LineShape2.X2 = 437
        Me.LineShape2.Y1 = 10
        Me.LineShape2.Y2 = 361
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label33.Location = New System.Drawing.Point(175, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(110, 18)
        Me.Label33.TabIndex = 223
        Me.Label33.Text = "Velocity Loop"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label34.Location = New System.Drawing.Point(568, 19)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(113, 18)
        Me.Label34.TabIndex = 224
        Me.Label34.Text = "Position Loop"
        '
        'btDefault
        '
        Me.btDefault.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btDefault.Location = New System.Drawing.Point(644, 430)
        Me.btDefault.Name = "btDefault"
        Me.btDefault.Size = New System.Drawing.Size(101, 23)
        Me.btDefault.TabIndex = 7
        Me.btDefault.Text = "Default Gains"
        Me.btDefault.UseVisualStyleBackColor = True
        '
        'FormAdvancedGainSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 475)
        Me.Controls.Add(Me.btDefault)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.tbKpff)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.barKpff)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.tbKdp)
        Me.Controls.Add(Me.tbKip)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.barKdp)
        Me.Controls.Add(Me.barKip)
        Me.Controls.Add(Me.tbString)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbKpp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.barKpp)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.tbKds)
        Me.Controls.Add(Me.tbKis)
        Me.Controls.Add(Me.tbKps)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lString)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btMoreInfo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.barKds)
        Me.Controls.Add(Me.barKis)
        Me.Controls.Add(Me.barKps)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormAdvancedGainSettings"
        Me.Text = "Advanced Gain Settings"
        CType(Me.barKps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barKis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barKds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barKpp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barKdp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barKip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barKpff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lString As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbKps As System.Windows.Forms.TextBox
    Friend WithEvents tbKis As System.Windows.Forms.TextBox
    Friend WithEvents tbKds As System.Windows.Forms.TextBox
    Friend WithEvents barKps As System.Windows.Forms.TrackBar
    Friend WithEvents barKis As System.Windows.Forms.TrackBar
    Friend WithEvents barKds As System.Windows.Forms.TrackBar
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btMoreInfo As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbKpp As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents barKpp As System.Windows.Forms.TrackBar
    Friend WithEvents tbString As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents tbKdp As System.Windows.Forms.TextBox
    Friend WithEvents tbKip As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents barKdp As System.Windows.Forms.TrackBar
    Friend WithEvents barKip As System.Windows.Forms.TrackBar
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents tbKpff As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents barKpff As System.Windows.Forms.TrackBar
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents LineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape9 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape8 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents btDefault As System.Windows.Forms.Button
End Class
