Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.labStatus = New System.Windows.Forms.Label
        Me.btLoad = New System.Windows.Forms.Button
        Me.labSelected = New System.Windows.Forms.Label
        Me.lbGTR = New System.Windows.Forms.ListBox
        Me.laGTR = New System.Windows.Forms.Label
        Me.laMIC = New System.Windows.Forms.Label
        Me.lbMIC = New System.Windows.Forms.ListBox
        Me.laLINE = New System.Windows.Forms.Label
        Me.lbLINE = New System.Windows.Forms.ListBox
        Me.laDUAL = New System.Windows.Forms.Label
        Me.lbDUAL = New System.Windows.Forms.ListBox
        Me.laMAST = New System.Windows.Forms.Label
        Me.lbMAST = New System.Windows.Forms.ListBox
        Me.laSR = New System.Windows.Forms.Label
        Me.lbSR = New System.Windows.Forms.ListBox
        Me.laINSERT = New System.Windows.Forms.Label
        Me.btTEST = New System.Windows.Forms.Button
        Me.pbGTR = New System.Windows.Forms.PictureBox
        Me.lbPATCHdec = New System.Windows.Forms.Label
        Me.btUP = New System.Windows.Forms.Button
        Me.btDOWN = New System.Windows.Forms.Button
        Me.lbPATCHstr = New System.Windows.Forms.Label
        Me.laLIB = New System.Windows.Forms.Label
        Me.lbLIB = New System.Windows.Forms.ListBox
        Me.btLIBload = New System.Windows.Forms.Button
        Me.btLIBsave = New System.Windows.Forms.Button
        Me.btLIBget = New System.Windows.Forms.Button
        Me.btLIBdelete = New System.Windows.Forms.Button
        Me.laSR2 = New System.Windows.Forms.Label
        Me.btSave = New System.Windows.Forms.Button
        Me.btAbout = New System.Windows.Forms.Button
        Me.labLIB = New System.Windows.Forms.Label
        Me.tbProject_name = New System.Windows.Forms.TextBox
        Me.lbProject_name = New System.Windows.Forms.Label
        Me.tbProject_filename = New System.Windows.Forms.TextBox
        Me.btBrowse = New System.Windows.Forms.Button
        Me.btLIBinsert = New System.Windows.Forms.Button
        Me.lbAdvance = New System.Windows.Forms.Label
        Me.cbAdvance = New System.Windows.Forms.CheckBox
        Me.lbInsert = New System.Windows.Forms.Label
        Me.cbInsert = New System.Windows.Forms.CheckBox
        Me.pbMIC = New System.Windows.Forms.PictureBox
        Me.pbLINE = New System.Windows.Forms.PictureBox
        Me.pbMAST = New System.Windows.Forms.PictureBox
        Me.pbDUAL = New System.Windows.Forms.PictureBox
        Me.pbBLANK = New System.Windows.Forms.PictureBox
        Me.tbPatch_name = New System.Windows.Forms.TextBox
        Me.btLIBbrowse = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.tbLibrary_filename = New System.Windows.Forms.TextBox
        Me.tbPatch_comment = New System.Windows.Forms.TextBox
        Me.gbLIB = New System.Windows.Forms.GroupBox
        Me.btLIBnew = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lbDebug = New System.Windows.Forms.Label
        Me.cbDebug = New System.Windows.Forms.CheckBox
        Me.gbLIB.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'labStatus
        '
        Me.labStatus.Location = New System.Drawing.Point(5, 459)
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(636, 16)
        Me.labStatus.TabIndex = 505
        '
        'btLoad
        '
        Me.btLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLoad.Location = New System.Drawing.Point(566, 320)
        Me.btLoad.Name = "btLoad"
        Me.btLoad.Size = New System.Drawing.Size(40, 20)
        Me.btLoad.TabIndex = 21
        Me.btLoad.Text = "Load"
        '
        'labSelected
        '
        Me.labSelected.Location = New System.Drawing.Point(409, 385)
        Me.labSelected.Name = "labSelected"
        Me.labSelected.Size = New System.Drawing.Size(200, 16)
        Me.labSelected.TabIndex = 503
        '
        'lbGTR
        '
        Me.lbGTR.BackColor = System.Drawing.SystemColors.Control
        Me.lbGTR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbGTR.ColumnWidth = 79
        Me.lbGTR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbGTR.ItemHeight = 14
        Me.lbGTR.Location = New System.Drawing.Point(4, 35)
        Me.lbGTR.MultiColumn = True
        Me.lbGTR.Name = "lbGTR"
        Me.lbGTR.Size = New System.Drawing.Size(160, 422)
        Me.lbGTR.TabIndex = 1
        '
        'laGTR
        '
        Me.laGTR.Location = New System.Drawing.Point(5, 20)
        Me.laGTR.Name = "laGTR"
        Me.laGTR.Size = New System.Drawing.Size(158, 16)
        Me.laGTR.TabIndex = 500
        Me.laGTR.Text = "GUITAR"
        Me.laGTR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'laMIC
        '
        Me.laMIC.Location = New System.Drawing.Point(164, 20)
        Me.laMIC.Name = "laMIC"
        Me.laMIC.Size = New System.Drawing.Size(78, 16)
        Me.laMIC.TabIndex = 500
        Me.laMIC.Text = "MIC"
        Me.laMIC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbMIC
        '
        Me.lbMIC.BackColor = System.Drawing.SystemColors.Control
        Me.lbMIC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbMIC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbMIC.ItemHeight = 14
        Me.lbMIC.Location = New System.Drawing.Point(163, 35)
        Me.lbMIC.Name = "lbMIC"
        Me.lbMIC.Size = New System.Drawing.Size(80, 422)
        Me.lbMIC.TabIndex = 2
        '
        'laLINE
        '
        Me.laLINE.Location = New System.Drawing.Point(243, 20)
        Me.laLINE.Name = "laLINE"
        Me.laLINE.Size = New System.Drawing.Size(78, 16)
        Me.laLINE.TabIndex = 500
        Me.laLINE.Text = "LINE"
        Me.laLINE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbLINE
        '
        Me.lbLINE.BackColor = System.Drawing.SystemColors.Control
        Me.lbLINE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbLINE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbLINE.ItemHeight = 14
        Me.lbLINE.Location = New System.Drawing.Point(242, 35)
        Me.lbLINE.Name = "lbLINE"
        Me.lbLINE.Size = New System.Drawing.Size(80, 422)
        Me.lbLINE.TabIndex = 3
        '
        'laDUAL
        '
        Me.laDUAL.Location = New System.Drawing.Point(322, 20)
        Me.laDUAL.Name = "laDUAL"
        Me.laDUAL.Size = New System.Drawing.Size(78, 16)
        Me.laDUAL.TabIndex = 500
        Me.laDUAL.Text = "DUAL"
        Me.laDUAL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbDUAL
        '
        Me.lbDUAL.BackColor = System.Drawing.SystemColors.Control
        Me.lbDUAL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbDUAL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbDUAL.ItemHeight = 14
        Me.lbDUAL.Location = New System.Drawing.Point(321, 35)
        Me.lbDUAL.Name = "lbDUAL"
        Me.lbDUAL.Size = New System.Drawing.Size(80, 422)
        Me.lbDUAL.TabIndex = 4
        '
        'laMAST
        '
        Me.laMAST.Location = New System.Drawing.Point(401, 20)
        Me.laMAST.Name = "laMAST"
        Me.laMAST.Size = New System.Drawing.Size(78, 16)
        Me.laMAST.TabIndex = 500
        Me.laMAST.Text = "MASTERinG"
        Me.laMAST.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbMAST
        '
        Me.lbMAST.BackColor = System.Drawing.SystemColors.Control
        Me.lbMAST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbMAST.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbMAST.ItemHeight = 14
        Me.lbMAST.Location = New System.Drawing.Point(400, 35)
        Me.lbMAST.Name = "lbMAST"
        Me.lbMAST.Size = New System.Drawing.Size(80, 282)
        Me.lbMAST.TabIndex = 5
        '
        'laSR
        '
        Me.laSR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.laSR.Location = New System.Drawing.Point(488, 5)
        Me.laSR.Name = "laSR"
        Me.laSR.Size = New System.Drawing.Size(158, 16)
        Me.laSR.TabIndex = 500
        Me.laSR.Text = "SEND / RETURN"
        Me.laSR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbSR
        '
        Me.lbSR.BackColor = System.Drawing.SystemColors.Control
        Me.lbSR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSR.ColumnWidth = 79
        Me.lbSR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbSR.ItemHeight = 14
        Me.lbSR.Location = New System.Drawing.Point(487, 35)
        Me.lbSR.MultiColumn = True
        Me.lbSR.Name = "lbSR"
        Me.lbSR.Size = New System.Drawing.Size(160, 282)
        Me.lbSR.TabIndex = 6
        '
        'laINSERT
        '
        Me.laINSERT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.laINSERT.Location = New System.Drawing.Point(5, 5)
        Me.laINSERT.Name = "laINSERT"
        Me.laINSERT.Size = New System.Drawing.Size(474, 16)
        Me.laINSERT.TabIndex = 500
        Me.laINSERT.Text = "INSERT"
        Me.laINSERT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btTEST
        '
        Me.btTEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTEST.Location = New System.Drawing.Point(851, 557)
        Me.btTEST.Name = "btTEST"
        Me.btTEST.Size = New System.Drawing.Size(44, 33)
        Me.btTEST.TabIndex = 500
        Me.btTEST.Text = "TEST"
        Me.btTEST.Visible = False
        '
        'pbGTR
        '
        Me.pbGTR.Image = CType(resources.GetObject("pbGTR.Image"), System.Drawing.Image)
        Me.pbGTR.Location = New System.Drawing.Point(5, 475)
        Me.pbGTR.Name = "pbGTR"
        Me.pbGTR.Size = New System.Drawing.Size(450, 36)
        Me.pbGTR.TabIndex = 18
        Me.pbGTR.TabStop = False
        '
        'lbPATCHdec
        '
        Me.lbPATCHdec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPATCHdec.Location = New System.Drawing.Point(4, 518)
        Me.lbPATCHdec.Name = "lbPATCHdec"
        Me.lbPATCHdec.Size = New System.Drawing.Size(456, 72)
        Me.lbPATCHdec.TabIndex = 506
        '
        'btUP
        '
        Me.btUP.Enabled = False
        Me.btUP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUP.Image = CType(resources.GetObject("btUP.Image"), System.Drawing.Image)
        Me.btUP.Location = New System.Drawing.Point(615, 373)
        Me.btUP.Name = "btUP"
        Me.btUP.Size = New System.Drawing.Size(32, 27)
        Me.btUP.TabIndex = 7
        '
        'btDOWN
        '
        Me.btDOWN.Enabled = False
        Me.btDOWN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDOWN.Image = CType(resources.GetObject("btDOWN.Image"), System.Drawing.Image)
        Me.btDOWN.Location = New System.Drawing.Point(615, 399)
        Me.btDOWN.Name = "btDOWN"
        Me.btDOWN.Size = New System.Drawing.Size(32, 27)
        Me.btDOWN.TabIndex = 8
        '
        'lbPATCHstr
        '
        Me.lbPATCHstr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPATCHstr.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbPATCHstr.Location = New System.Drawing.Point(468, 518)
        Me.lbPATCHstr.Name = "lbPATCHstr"
        Me.lbPATCHstr.Size = New System.Drawing.Size(144, 72)
        Me.lbPATCHstr.TabIndex = 507
        '
        'laLIB
        '
        Me.laLIB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.laLIB.Location = New System.Drawing.Point(654, 324)
        Me.laLIB.Name = "laLIB"
        Me.laLIB.Size = New System.Drawing.Size(57, 11)
        Me.laLIB.TabIndex = 23
        Me.laLIB.Text = "LIBRARY"
        Me.laLIB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbLIB
        '
        Me.lbLIB.BackColor = System.Drawing.SystemColors.Control
        Me.lbLIB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbLIB.ColumnWidth = 79
        Me.lbLIB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbLIB.HorizontalScrollbar = True
        Me.lbLIB.IntegralHeight = False
        Me.lbLIB.ItemHeight = 14
        Me.lbLIB.Location = New System.Drawing.Point(654, 17)
        Me.lbLIB.MultiColumn = True
        Me.lbLIB.Name = "lbLIB"
        Me.lbLIB.ScrollAlwaysVisible = True
        Me.lbLIB.Size = New System.Drawing.Size(240, 300)
        Me.lbLIB.TabIndex = 9
        '
        'btLIBload
        '
        Me.btLIBload.BackColor = System.Drawing.SystemColors.Control
        Me.btLIBload.Enabled = False
        Me.btLIBload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLIBload.Location = New System.Drawing.Point(162, 318)
        Me.btLIBload.Name = "btLIBload"
        Me.btLIBload.Size = New System.Drawing.Size(40, 20)
        Me.btLIBload.TabIndex = 15
        Me.btLIBload.Text = "Load"
        '
        'btLIBsave
        '
        Me.btLIBsave.BackColor = System.Drawing.SystemColors.Control
        Me.btLIBsave.Enabled = False
        Me.btLIBsave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLIBsave.Location = New System.Drawing.Point(203, 318)
        Me.btLIBsave.Name = "btLIBsave"
        Me.btLIBsave.Size = New System.Drawing.Size(40, 20)
        Me.btLIBsave.TabIndex = 16
        Me.btLIBsave.Text = "Save"
        '
        'btLIBget
        '
        Me.btLIBget.BackColor = System.Drawing.SystemColors.Control
        Me.btLIBget.Enabled = False
        Me.btLIBget.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLIBget.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btLIBget.Location = New System.Drawing.Point(91, 14)
        Me.btLIBget.Name = "btLIBget"
        Me.btLIBget.Size = New System.Drawing.Size(47, 25)
        Me.btLIBget.TabIndex = 103
        Me.btLIBget.Text = "GET from LIB"
        '
        'btLIBdelete
        '
        Me.btLIBdelete.BackColor = System.Drawing.SystemColors.Control
        Me.btLIBdelete.Enabled = False
        Me.btLIBdelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLIBdelete.Image = CType(resources.GetObject("btLIBdelete.Image"), System.Drawing.Image)
        Me.btLIBdelete.Location = New System.Drawing.Point(80, 318)
        Me.btLIBdelete.Name = "btLIBdelete"
        Me.btLIBdelete.Size = New System.Drawing.Size(21, 20)
        Me.btLIBdelete.TabIndex = 10
        '
        'laSR2
        '
        Me.laSR2.Location = New System.Drawing.Point(488, 20)
        Me.laSR2.Name = "laSR2"
        Me.laSR2.Size = New System.Drawing.Size(158, 16)
        Me.laSR2.TabIndex = 500
        Me.laSR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btSave
        '
        Me.btSave.BackColor = System.Drawing.SystemColors.Control
        Me.btSave.Enabled = False
        Me.btSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSave.Location = New System.Drawing.Point(607, 320)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(40, 20)
        Me.btSave.TabIndex = 22
        Me.btSave.Text = "Save"
        '
        'btAbout
        '
        Me.btAbout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAbout.Location = New System.Drawing.Point(407, 430)
        Me.btAbout.Name = "btAbout"
        Me.btAbout.Size = New System.Drawing.Size(240, 25)
        Me.btAbout.TabIndex = 999
        Me.btAbout.Text = "ABOUT"
        '
        'labLIB
        '
        Me.labLIB.Location = New System.Drawing.Point(409, 402)
        Me.labLIB.Name = "labLIB"
        Me.labLIB.Size = New System.Drawing.Size(200, 16)
        Me.labLIB.TabIndex = 504
        '
        'tbProject_name
        '
        Me.tbProject_name.AutoSize = False
        Me.tbProject_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbProject_name.Enabled = False
        Me.tbProject_name.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tbProject_name.Location = New System.Drawing.Point(469, 320)
        Me.tbProject_name.MaxLength = 6
        Me.tbProject_name.Name = "tbProject_name"
        Me.tbProject_name.Size = New System.Drawing.Size(77, 20)
        Me.tbProject_name.TabIndex = 15
        Me.tbProject_name.Text = ""
        '
        'lbProject_name
        '
        Me.lbProject_name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbProject_name.Location = New System.Drawing.Point(407, 325)
        Me.lbProject_name.Name = "lbProject_name"
        Me.lbProject_name.Size = New System.Drawing.Size(62, 10)
        Me.lbProject_name.TabIndex = 36
        Me.lbProject_name.Text = "PROJECT"
        Me.lbProject_name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbProject_filename
        '
        Me.tbProject_filename.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbProject_filename.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tbProject_filename.Location = New System.Drawing.Point(407, 343)
        Me.tbProject_filename.MaxLength = 255
        Me.tbProject_filename.Name = "tbProject_filename"
        Me.tbProject_filename.Size = New System.Drawing.Size(240, 20)
        Me.tbProject_filename.TabIndex = 23
        Me.tbProject_filename.Text = ""
        '
        'btBrowse
        '
        Me.btBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBrowse.Image = CType(resources.GetObject("btBrowse.Image"), System.Drawing.Image)
        Me.btBrowse.Location = New System.Drawing.Point(547, 320)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btBrowse.TabIndex = 20
        '
        'btLIBinsert
        '
        Me.btLIBinsert.BackColor = System.Drawing.SystemColors.Control
        Me.btLIBinsert.Enabled = False
        Me.btLIBinsert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLIBinsert.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btLIBinsert.Location = New System.Drawing.Point(139, 14)
        Me.btLIBinsert.Name = "btLIBinsert"
        Me.btLIBinsert.Size = New System.Drawing.Size(47, 25)
        Me.btLIBinsert.TabIndex = 104
        Me.btLIBinsert.Text = "PUT      to  LIB"
        '
        'lbAdvance
        '
        Me.lbAdvance.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbAdvance.Location = New System.Drawing.Point(200, 16)
        Me.lbAdvance.Name = "lbAdvance"
        Me.lbAdvance.Size = New System.Drawing.Size(43, 10)
        Me.lbAdvance.TabIndex = 500
        Me.lbAdvance.Text = "Auto adv."
        Me.lbAdvance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbAdvance
        '
        Me.cbAdvance.Checked = True
        Me.cbAdvance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAdvance.Enabled = False
        Me.cbAdvance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbAdvance.Location = New System.Drawing.Point(188, 15)
        Me.cbAdvance.Name = "cbAdvance"
        Me.cbAdvance.Size = New System.Drawing.Size(12, 12)
        Me.cbAdvance.TabIndex = 800
        '
        'lbInsert
        '
        Me.lbInsert.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbInsert.Location = New System.Drawing.Point(200, 28)
        Me.lbInsert.Name = "lbInsert"
        Me.lbInsert.Size = New System.Drawing.Size(32, 10)
        Me.lbInsert.TabIndex = 501
        Me.lbInsert.Text = "Insert"
        Me.lbInsert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbInsert
        '
        Me.cbInsert.Checked = True
        Me.cbInsert.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbInsert.Enabled = False
        Me.cbInsert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbInsert.Location = New System.Drawing.Point(188, 27)
        Me.cbInsert.Name = "cbInsert"
        Me.cbInsert.Size = New System.Drawing.Size(12, 12)
        Me.cbInsert.TabIndex = 801
        '
        'pbMIC
        '
        Me.pbMIC.Image = CType(resources.GetObject("pbMIC.Image"), System.Drawing.Image)
        Me.pbMIC.Location = New System.Drawing.Point(5, 475)
        Me.pbMIC.Name = "pbMIC"
        Me.pbMIC.Size = New System.Drawing.Size(450, 36)
        Me.pbMIC.TabIndex = 46
        Me.pbMIC.TabStop = False
        '
        'pbLINE
        '
        Me.pbLINE.Image = CType(resources.GetObject("pbLINE.Image"), System.Drawing.Image)
        Me.pbLINE.Location = New System.Drawing.Point(5, 475)
        Me.pbLINE.Name = "pbLINE"
        Me.pbLINE.Size = New System.Drawing.Size(450, 36)
        Me.pbLINE.TabIndex = 47
        Me.pbLINE.TabStop = False
        '
        'pbMAST
        '
        Me.pbMAST.Image = CType(resources.GetObject("pbMAST.Image"), System.Drawing.Image)
        Me.pbMAST.Location = New System.Drawing.Point(5, 475)
        Me.pbMAST.Name = "pbMAST"
        Me.pbMAST.Size = New System.Drawing.Size(450, 36)
        Me.pbMAST.TabIndex = 48
        Me.pbMAST.TabStop = False
        '
        'pbDUAL
        '
        Me.pbDUAL.Image = CType(resources.GetObject("pbDUAL.Image"), System.Drawing.Image)
        Me.pbDUAL.Location = New System.Drawing.Point(5, 475)
        Me.pbDUAL.Name = "pbDUAL"
        Me.pbDUAL.Size = New System.Drawing.Size(450, 36)
        Me.pbDUAL.TabIndex = 49
        Me.pbDUAL.TabStop = False
        '
        'pbBLANK
        '
        Me.pbBLANK.Location = New System.Drawing.Point(5, 475)
        Me.pbBLANK.Name = "pbBLANK"
        Me.pbBLANK.Size = New System.Drawing.Size(450, 36)
        Me.pbBLANK.TabIndex = 50
        Me.pbBLANK.TabStop = False
        '
        'tbPatch_name
        '
        Me.tbPatch_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbPatch_name.Enabled = False
        Me.tbPatch_name.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tbPatch_name.Location = New System.Drawing.Point(4, 14)
        Me.tbPatch_name.MaxLength = 6
        Me.tbPatch_name.Name = "tbPatch_name"
        Me.tbPatch_name.Size = New System.Drawing.Size(86, 25)
        Me.tbPatch_name.TabIndex = 101
        Me.tbPatch_name.Text = ""
        '
        'btLIBbrowse
        '
        Me.btLIBbrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btLIBbrowse.Enabled = False
        Me.btLIBbrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLIBbrowse.Image = CType(resources.GetObject("btLIBbrowse.Image"), System.Drawing.Image)
        Me.btLIBbrowse.Location = New System.Drawing.Point(143, 318)
        Me.btLIBbrowse.Name = "btLIBbrowse"
        Me.btLIBbrowse.Size = New System.Drawing.Size(20, 20)
        Me.btLIBbrowse.TabIndex = 12
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Zoom PS-04 Library Files (*.ps04lib)|*.ps04lib|All Files (*.*)|*.*"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.Filter = "Zoom PS-04 Project Files (PRJECT*.ini)|PRJECT*.ini|All Files (*.*)|*.*"
        '
        'tbLibrary_filename
        '
        Me.tbLibrary_filename.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbLibrary_filename.Enabled = False
        Me.tbLibrary_filename.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tbLibrary_filename.Location = New System.Drawing.Point(654, 343)
        Me.tbLibrary_filename.MaxLength = 255
        Me.tbLibrary_filename.Name = "tbLibrary_filename"
        Me.tbLibrary_filename.Size = New System.Drawing.Size(240, 20)
        Me.tbLibrary_filename.TabIndex = 13
        Me.tbLibrary_filename.Text = ""
        '
        'tbPatch_comment
        '
        Me.tbPatch_comment.BackColor = System.Drawing.SystemColors.Control
        Me.tbPatch_comment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbPatch_comment.Enabled = False
        Me.tbPatch_comment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tbPatch_comment.Location = New System.Drawing.Point(655, 408)
        Me.tbPatch_comment.MaxLength = 255
        Me.tbPatch_comment.Multiline = True
        Me.tbPatch_comment.Name = "tbPatch_comment"
        Me.tbPatch_comment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbPatch_comment.Size = New System.Drawing.Size(240, 104)
        Me.tbPatch_comment.TabIndex = 102
        Me.tbPatch_comment.Text = ""
        '
        'gbLIB
        '
        Me.gbLIB.Controls.Add(Me.btLIBdelete)
        Me.gbLIB.Controls.Add(Me.btLIBsave)
        Me.gbLIB.Controls.Add(Me.btLIBload)
        Me.gbLIB.Controls.Add(Me.btLIBbrowse)
        Me.gbLIB.Controls.Add(Me.btLIBnew)
        Me.gbLIB.Location = New System.Drawing.Point(651, 2)
        Me.gbLIB.Name = "gbLIB"
        Me.gbLIB.Size = New System.Drawing.Size(247, 366)
        Me.gbLIB.TabIndex = 9
        Me.gbLIB.TabStop = False
        Me.gbLIB.Text = "Patch Library"
        '
        'btLIBnew
        '
        Me.btLIBnew.BackColor = System.Drawing.SystemColors.Control
        Me.btLIBnew.Enabled = False
        Me.btLIBnew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLIBnew.Location = New System.Drawing.Point(102, 318)
        Me.btLIBnew.Name = "btLIBnew"
        Me.btLIBnew.Size = New System.Drawing.Size(40, 20)
        Me.btLIBnew.TabIndex = 11
        Me.btLIBnew.Text = "New"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbInsert)
        Me.GroupBox2.Controls.Add(Me.cbInsert)
        Me.GroupBox2.Controls.Add(Me.tbPatch_name)
        Me.GroupBox2.Controls.Add(Me.btLIBinsert)
        Me.GroupBox2.Controls.Add(Me.btLIBget)
        Me.GroupBox2.Controls.Add(Me.lbAdvance)
        Me.GroupBox2.Controls.Add(Me.cbAdvance)
        Me.GroupBox2.Location = New System.Drawing.Point(651, 368)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(247, 149)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Patch Name and Comment"
        '
        'lbDebug
        '
        Me.lbDebug.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbDebug.Location = New System.Drawing.Point(579, 499)
        Me.lbDebug.Name = "lbDebug"
        Me.lbDebug.Size = New System.Drawing.Size(57, 10)
        Me.lbDebug.TabIndex = 502
        Me.lbDebug.Text = "Debug Patch"
        Me.lbDebug.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbDebug
        '
        Me.cbDebug.Checked = True
        Me.cbDebug.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDebug.Enabled = False
        Me.cbDebug.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbDebug.Location = New System.Drawing.Point(564, 492)
        Me.cbDebug.Name = "cbDebug"
        Me.cbDebug.Size = New System.Drawing.Size(14, 24)
        Me.cbDebug.TabIndex = 998
        '
        'Form1
        '
        Me.AccessibleDescription = ""
        Me.AccessibleName = ""
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(899, 594)
        Me.Controls.Add(Me.lbDebug)
        Me.Controls.Add(Me.cbDebug)
        Me.Controls.Add(Me.tbPatch_comment)
        Me.Controls.Add(Me.tbLibrary_filename)
        Me.Controls.Add(Me.pbBLANK)
        Me.Controls.Add(Me.pbDUAL)
        Me.Controls.Add(Me.pbMAST)
        Me.Controls.Add(Me.pbLINE)
        Me.Controls.Add(Me.pbMIC)
        Me.Controls.Add(Me.btBrowse)
        Me.Controls.Add(Me.tbProject_filename)
        Me.Controls.Add(Me.lbProject_name)
        Me.Controls.Add(Me.tbProject_name)
        Me.Controls.Add(Me.labLIB)
        Me.Controls.Add(Me.btAbout)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.lbLIB)
        Me.Controls.Add(Me.laLIB)
        Me.Controls.Add(Me.lbPATCHstr)
        Me.Controls.Add(Me.lbSR)
        Me.Controls.Add(Me.lbMAST)
        Me.Controls.Add(Me.lbGTR)
        Me.Controls.Add(Me.lbMIC)
        Me.Controls.Add(Me.lbLINE)
        Me.Controls.Add(Me.lbDUAL)
        Me.Controls.Add(Me.laSR)
        Me.Controls.Add(Me.laINSERT)
        Me.Controls.Add(Me.laMAST)
        Me.Controls.Add(Me.laGTR)
        Me.Controls.Add(Me.laMIC)
        Me.Controls.Add(Me.laLINE)
        Me.Controls.Add(Me.laDUAL)
        Me.Controls.Add(Me.btDOWN)
        Me.Controls.Add(Me.btUP)
        Me.Controls.Add(Me.lbPATCHdec)
        Me.Controls.Add(Me.pbGTR)
        Me.Controls.Add(Me.btTEST)
        Me.Controls.Add(Me.labSelected)
        Me.Controls.Add(Me.btLoad)
        Me.Controls.Add(Me.labStatus)
        Me.Controls.Add(Me.laSR2)
        Me.Controls.Add(Me.gbLIB)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Jalsalio PatchO for PS-04"
        Me.gbLIB.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
