Partial Class conBeam
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.bnAdd = New System.Windows.Forms.Button()
        Me.bnDelete = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txthi = New System.Windows.Forms.TextBox()
        Me.txtIi = New System.Windows.Forms.TextBox()
        Me.txtAi = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ddlBeam = New System.Windows.Forms.ComboBox()
        Me.bnUpdate = New System.Windows.Forms.Button()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtSi = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mess0 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtq0 = New System.Windows.Forms.TextBox()
        Me.txtXX0 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtE0 = New System.Windows.Forms.TextBox()
        Me.bnApply = New System.Windows.Forms.Button()
        Me.optMetric = New System.Windows.Forms.RadioButton()
        Me.optImp = New System.Windows.Forms.RadioButton()
        Me.ddlShow = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ddlRight = New System.Windows.Forms.ComboBox()
        Me.ddlLeft = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.bnUn = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtXd = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ddlLType = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ddlLoadi = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.bnAdd2 = New System.Windows.Forms.Button()
        Me.bnDelete2 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtq2 = New System.Windows.Forms.TextBox()
        Me.txtXb = New System.Windows.Forms.TextBox()
        Me.txtq1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ddlISpan = New System.Windows.Forms.ComboBox()
        Me.bnUpdate2 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPL = New System.Windows.Forms.TextBox()
        Me.picPlan0 = New System.Windows.Forms.PictureBox()
        Me.lvSpan = New System.Windows.Forms.ListView()
        Me.lvLoad = New System.Windows.Forms.ListView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.bnHelp = New System.Windows.Forms.Button()
        Me.Panel10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.picPlan0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Label2)
        Me.Panel10.Controls.Add(Me.Label1)
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.bnAdd)
        Me.Panel10.Controls.Add(Me.bnDelete)
        Me.Panel10.Controls.Add(Me.Label46)
        Me.Panel10.Controls.Add(Me.Label45)
        Me.Panel10.Controls.Add(Me.txthi)
        Me.Panel10.Controls.Add(Me.txtIi)
        Me.Panel10.Controls.Add(Me.txtAi)
        Me.Panel10.Controls.Add(Me.Label41)
        Me.Panel10.Controls.Add(Me.Label42)
        Me.Panel10.Controls.Add(Me.Label43)
        Me.Panel10.Controls.Add(Me.Label44)
        Me.Panel10.Controls.Add(Me.ddlBeam)
        Me.Panel10.Controls.Add(Me.bnUpdate)
        Me.Panel10.Controls.Add(Me.Label47)
        Me.Panel10.Controls.Add(Me.txtSi)
        Me.Panel10.Location = New System.Drawing.Point(13, 187)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(717, 152)
        Me.Panel10.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(602, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 23)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "x10^6  mm^4"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(397, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 23)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "mm"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(13, 70)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(25, 24)
        Me.Label17.TabIndex = 57
        Me.Label17.Text = "#"
        '
        'bnAdd
        '
        Me.bnAdd.Location = New System.Drawing.Point(141, 105)
        Me.bnAdd.Name = "bnAdd"
        Me.bnAdd.Size = New System.Drawing.Size(89, 35)
        Me.bnAdd.TabIndex = 56
        Me.bnAdd.Text = "Add"
        '
        'bnDelete
        '
        Me.bnDelete.Location = New System.Drawing.Point(141, 12)
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(89, 35)
        Me.bnDelete.TabIndex = 55
        Me.bnDelete.Text = "Delete"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(486, 94)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(26, 23)
        Me.Label46.TabIndex = 54
        Me.Label46.Text = "Ii"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(269, 94)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(25, 23)
        Me.Label45.TabIndex = 53
        Me.Label45.Text = "hi"
        '
        'txthi
        '
        Me.txthi.Location = New System.Drawing.Point(294, 94)
        Me.txthi.Name = "txthi"
        Me.txthi.Size = New System.Drawing.Size(90, 26)
        Me.txthi.TabIndex = 50
        Me.txthi.Text = "254"
        '
        'txtIi
        '
        Me.txtIi.Location = New System.Drawing.Point(512, 94)
        Me.txtIi.Name = "txtIi"
        Me.txtIi.Size = New System.Drawing.Size(90, 26)
        Me.txtIi.TabIndex = 49
        Me.txtIi.Text = "70.6"
        '
        'txtAi
        '
        Me.txtAi.Location = New System.Drawing.Point(512, 35)
        Me.txtAi.Name = "txtAi"
        Me.txtAi.Size = New System.Drawing.Size(90, 26)
        Me.txtAi.TabIndex = 40
        Me.txtAi.Text = "6250"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(486, 35)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(26, 23)
        Me.Label41.TabIndex = 38
        Me.Label41.Text = "Ai"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(602, 35)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(64, 23)
        Me.Label42.TabIndex = 36
        Me.Label42.Text = "mm^2"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(397, 35)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(38, 23)
        Me.Label43.TabIndex = 35
        Me.Label43.Text = "mm"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(269, 35)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(25, 23)
        Me.Label44.TabIndex = 33
        Me.Label44.Text = "Si"
        '
        'ddlBeam
        '
        Me.ddlBeam.Location = New System.Drawing.Point(38, 70)
        Me.ddlBeam.Name = "ddlBeam"
        Me.ddlBeam.Size = New System.Drawing.Size(77, 28)
        Me.ddlBeam.TabIndex = 27
        '
        'bnUpdate
        '
        Me.bnUpdate.Location = New System.Drawing.Point(141, 58)
        Me.bnUpdate.Name = "bnUpdate"
        Me.bnUpdate.Size = New System.Drawing.Size(89, 36)
        Me.bnUpdate.TabIndex = 22
        Me.bnUpdate.Text = "Update"
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.Location = New System.Drawing.Point(13, 12)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(77, 23)
        Me.Label47.TabIndex = 12
        Me.Label47.Text = "Spans"
        '
        'txtSi
        '
        Me.txtSi.Location = New System.Drawing.Point(294, 35)
        Me.txtSi.Name = "txtSi"
        Me.txtSi.Size = New System.Drawing.Size(90, 26)
        Me.txtSi.TabIndex = 5
        Me.txtSi.Text = "3800"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.mess0)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtq0)
        Me.Panel1.Controls.Add(Me.txtXX0)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtE0)
        Me.Panel1.Location = New System.Drawing.Point(13, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(717, 93)
        Me.Panel1.TabIndex = 65
        '
        'mess0
        '
        Me.mess0.ForeColor = System.Drawing.Color.Red
        Me.mess0.Location = New System.Drawing.Point(358, 12)
        Me.mess0.Name = "mess0"
        Me.mess0.Size = New System.Drawing.Size(320, 23)
        Me.mess0.TabIndex = 75
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(602, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 23)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "kN/m^3"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(461, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 23)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "q0"
        '
        'txtq0
        '
        Me.txtq0.Location = New System.Drawing.Point(499, 47)
        Me.txtq0.Name = "txtq0"
        Me.txtq0.Size = New System.Drawing.Size(90, 26)
        Me.txtq0.TabIndex = 50
        Me.txtq0.Text = "0"
        '
        'txtXX0
        '
        Me.txtXX0.Location = New System.Drawing.Point(269, 47)
        Me.txtXX0.Name = "txtXX0"
        Me.txtXX0.Size = New System.Drawing.Size(89, 26)
        Me.txtXX0.TabIndex = 40
        Me.txtXX0.Text = "3800"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(243, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 23)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "X"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(371, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "mm"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(154, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 23)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "MPa"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(13, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 23)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "E0"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(13, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(205, 23)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "General Information"
        '
        'txtE0
        '
        Me.txtE0.Location = New System.Drawing.Point(51, 47)
        Me.txtE0.Name = "txtE0"
        Me.txtE0.Size = New System.Drawing.Size(90, 26)
        Me.txtE0.TabIndex = 5
        Me.txtE0.Text = "200000"
        '
        'bnApply
        '
        Me.bnApply.Location = New System.Drawing.Point(1395, 12)
        Me.bnApply.Name = "bnApply"
        Me.bnApply.Size = New System.Drawing.Size(90, 35)
        Me.bnApply.TabIndex = 66
        Me.bnApply.Text = "Apply"
        '
        'optMetric
        '
        Me.optMetric.Location = New System.Drawing.Point(768, 12)
        Me.optMetric.Name = "optMetric"
        Me.optMetric.Size = New System.Drawing.Size(90, 23)
        Me.optMetric.TabIndex = 67
        Me.optMetric.Text = "Metric"
        '
        'optImp
        '
        Me.optImp.Location = New System.Drawing.Point(909, 12)
        Me.optImp.Name = "optImp"
        Me.optImp.Size = New System.Drawing.Size(102, 23)
        Me.optImp.TabIndex = 68
        Me.optImp.Text = "Imperial"
        '
        'ddlShow
        '
        Me.ddlShow.Location = New System.Drawing.Point(1050, 12)
        Me.ddlShow.Name = "ddlShow"
        Me.ddlShow.Size = New System.Drawing.Size(153, 28)
        Me.ddlShow.TabIndex = 69
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ddlRight)
        Me.Panel2.Controls.Add(Me.ddlLeft)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Location = New System.Drawing.Point(13, 117)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(717, 58)
        Me.Panel2.TabIndex = 70
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(499, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 23)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "Right"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(230, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 23)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Left"
        '
        'ddlRight
        '
        Me.ddlRight.Location = New System.Drawing.Point(563, 12)
        Me.ddlRight.Name = "ddlRight"
        Me.ddlRight.Size = New System.Drawing.Size(90, 28)
        Me.ddlRight.TabIndex = 29
        '
        'ddlLeft
        '
        Me.ddlLeft.Location = New System.Drawing.Point(294, 12)
        Me.ddlLeft.Name = "ddlLeft"
        Me.ddlLeft.Size = New System.Drawing.Size(103, 28)
        Me.ddlLeft.TabIndex = 28
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(13, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(166, 23)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Support at Ends"
        '
        'bnUn
        '
        Me.bnUn.Location = New System.Drawing.Point(1267, 12)
        Me.bnUn.Name = "bnUn"
        Me.bnUn.Size = New System.Drawing.Size(90, 35)
        Me.bnUn.TabIndex = 71
        Me.bnUn.Text = "UnLock"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.txtXd)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.ddlLType)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.ddlLoadi)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.bnAdd2)
        Me.Panel3.Controls.Add(Me.bnDelete2)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.txtq2)
        Me.Panel3.Controls.Add(Me.txtXb)
        Me.Panel3.Controls.Add(Me.txtq1)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.ddlISpan)
        Me.Panel3.Controls.Add(Me.bnUpdate2)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.txtPL)
        Me.Panel3.Location = New System.Drawing.Point(742, 58)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(871, 176)
        Me.Panel3.TabIndex = 72
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(678, 129)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 23)
        Me.Label27.TabIndex = 66
        Me.Label27.Text = "mm"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(538, 129)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(38, 23)
        Me.Label26.TabIndex = 65
        Me.Label26.Text = "Xd"
        '
        'txtXd
        '
        Me.txtXd.Location = New System.Drawing.Point(576, 129)
        Me.txtXd.Name = "txtXd"
        Me.txtXd.Size = New System.Drawing.Size(90, 26)
        Me.txtXd.TabIndex = 64
        Me.txtXd.Text = "500"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(13, 82)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(51, 23)
        Me.Label25.TabIndex = 63
        Me.Label25.Text = "Type"
        '
        'ddlLType
        '
        Me.ddlLType.Location = New System.Drawing.Point(64, 82)
        Me.ddlLType.Name = "ddlLType"
        Me.ddlLType.Size = New System.Drawing.Size(102, 28)
        Me.ddlLType.TabIndex = 62
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(486, 35)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 23)
        Me.Label24.TabIndex = 61
        Me.Label24.Text = "# of span"
        '
        'ddlLoadi
        '
        Me.ddlLoadi.Location = New System.Drawing.Point(320, 35)
        Me.ddlLoadi.Name = "ddlLoadi"
        Me.ddlLoadi.Size = New System.Drawing.Size(90, 28)
        Me.ddlLoadi.TabIndex = 60
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(678, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 23)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "mm"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(422, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 23)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "kN/m"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(282, 35)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 23)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "#"
        '
        'bnAdd2
        '
        Me.bnAdd2.Location = New System.Drawing.Point(755, 129)
        Me.bnAdd2.Name = "bnAdd2"
        Me.bnAdd2.Size = New System.Drawing.Size(90, 35)
        Me.bnAdd2.TabIndex = 56
        Me.bnAdd2.Text = "Add"
        '
        'bnDelete2
        '
        Me.bnDelete2.Location = New System.Drawing.Point(755, 12)
        Me.bnDelete2.Name = "bnDelete2"
        Me.bnDelete2.Size = New System.Drawing.Size(90, 35)
        Me.bnDelete2.TabIndex = 55
        Me.bnDelete2.Text = "Delete"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(538, 82)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 23)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "Xb"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(282, 129)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 23)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "q2"
        '
        'txtq2
        '
        Me.txtq2.Location = New System.Drawing.Point(320, 129)
        Me.txtq2.Name = "txtq2"
        Me.txtq2.Size = New System.Drawing.Size(90, 26)
        Me.txtq2.TabIndex = 50
        Me.txtq2.Text = "-30"
        '
        'txtXb
        '
        Me.txtXb.Location = New System.Drawing.Point(576, 82)
        Me.txtXb.Name = "txtXb"
        Me.txtXb.Size = New System.Drawing.Size(90, 26)
        Me.txtXb.TabIndex = 49
        Me.txtXb.Text = "500"
        '
        'txtq1
        '
        Me.txtq1.Location = New System.Drawing.Point(320, 82)
        Me.txtq1.Name = "txtq1"
        Me.txtq1.Size = New System.Drawing.Size(90, 26)
        Me.txtq1.TabIndex = 40
        Me.txtq1.Text = "-20"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(282, 82)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 23)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "q1"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(422, 82)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(77, 23)
        Me.Label20.TabIndex = 36
        Me.Label20.Text = "kN/m"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(179, 129)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 23)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "kN"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(26, 129)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(38, 23)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "PL"
        '
        'ddlISpan
        '
        Me.ddlISpan.Location = New System.Drawing.Point(576, 35)
        Me.ddlISpan.Name = "ddlISpan"
        Me.ddlISpan.Size = New System.Drawing.Size(90, 28)
        Me.ddlISpan.TabIndex = 27
        '
        'bnUpdate2
        '
        Me.bnUpdate2.Location = New System.Drawing.Point(755, 70)
        Me.bnUpdate2.Name = "bnUpdate2"
        Me.bnUpdate2.Size = New System.Drawing.Size(90, 35)
        Me.bnUpdate2.TabIndex = 22
        Me.bnUpdate2.Text = "Update"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(13, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(128, 23)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "Loading"
        '
        'txtPL
        '
        Me.txtPL.Location = New System.Drawing.Point(64, 129)
        Me.txtPL.Name = "txtPL"
        Me.txtPL.Size = New System.Drawing.Size(102, 26)
        Me.txtPL.TabIndex = 5
        Me.txtPL.Text = "-45"
        '
        'picPlan0
        '
        Me.picPlan0.BackColor = System.Drawing.Color.White
        Me.picPlan0.Location = New System.Drawing.Point(13, 479)
        Me.picPlan0.Name = "picPlan0"
        Me.picPlan0.Size = New System.Drawing.Size(1600, 585)
        Me.picPlan0.TabIndex = 73
        Me.picPlan0.TabStop = False
        '
        'lvSpan
        '
        Me.lvSpan.Location = New System.Drawing.Point(13, 351)
        Me.lvSpan.Name = "lvSpan"
        Me.lvSpan.Size = New System.Drawing.Size(717, 117)
        Me.lvSpan.TabIndex = 75
        Me.lvSpan.UseCompatibleStateImageBehavior = False
        '
        'lvLoad
        '
        Me.lvLoad.Location = New System.Drawing.Point(742, 246)
        Me.lvLoad.Name = "lvLoad"
        Me.lvLoad.Size = New System.Drawing.Size(871, 222)
        Me.lvLoad.TabIndex = 76
        Me.lvLoad.UseCompatibleStateImageBehavior = False
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(320, 1076)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(256, 23)
        Me.Label28.TabIndex = 78
        Me.Label28.Text = "www.beamtools.example"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(602, 1076)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(627, 23)
        Me.Label29.TabIndex = 79
        Me.Label29.Text = "Sample Engineering Inc.  Example City"
        '
        'bnHelp
        '
        Me.bnHelp.Location = New System.Drawing.Point(1523, 12)
        Me.bnHelp.Name = "bnHelp"
        Me.bnHelp.Size = New System.Drawing.Size(90, 35)
        Me.bnHelp.TabIndex = 80
        Me.bnHelp.Text = "Help"
        '
        'conBeam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 19)
        Me.ClientSize = New System.Drawing.Size(1642, 993)
        Me.Controls.Add(Me.bnHelp)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.lvLoad)
        Me.Controls.Add(Me.lvSpan)
        Me.Controls.Add(Me.picPlan0)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.bnUn)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ddlShow)
        Me.Controls.Add(Me.optImp)
        Me.Controls.Add(Me.optMetric)
        Me.Controls.Add(Me.bnApply)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel10)
        Me.Name = "conBeam"
        Me.Text = "Continuous Beam"
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.picPlan0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
