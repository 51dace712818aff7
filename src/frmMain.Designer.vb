Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMiles As System.Windows.Forms.TextBox
    Friend WithEvents txtTimes As System.Windows.Forms.TextBox
    Friend WithEvents cboRoute As System.Windows.Forms.ComboBox
    Friend WithEvents txtMPG As System.Windows.Forms.TextBox
    Friend WithEvents cboCars As System.Windows.Forms.ComboBox
    Friend WithEvents txtGasCost As System.Windows.Forms.TextBox
    Friend WithEvents lblClear As System.Windows.Forms.LinkLabel
    Friend WithEvents cboTypeOfGas As System.Windows.Forms.ComboBox
    Friend WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents txtContribs As System.Windows.Forms.TextBox
    Friend WithEvents lblPerPerson As System.Windows.Forms.Label
    Friend WithEvents lblCalculate As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEditGas As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAddRoute As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDeleteRoute As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAbout As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDeleteCars As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAddCars As System.Windows.Forms.LinkLabel
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.txtMiles = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTimes = New System.Windows.Forms.TextBox
        Me.cboRoute = New System.Windows.Forms.ComboBox
        Me.lblAddRoute = New System.Windows.Forms.LinkLabel
        Me.lblDeleteRoute = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMPG = New System.Windows.Forms.TextBox
        Me.lblDeleteCars = New System.Windows.Forms.LinkLabel
        Me.lblAddCars = New System.Windows.Forms.LinkLabel
        Me.cboCars = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtGasCost = New System.Windows.Forms.TextBox
        Me.lblEditGas = New System.Windows.Forms.LinkLabel
        Me.cboTypeOfGas = New System.Windows.Forms.ComboBox
        Me.lblCost = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtContribs = New System.Windows.Forms.TextBox
        Me.lblPerPerson = New System.Windows.Forms.Label
        Me.lblCalculate = New System.Windows.Forms.LinkLabel
        Me.lblClear = New System.Windows.Forms.LinkLabel
        Me.lblAbout = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'txtMiles
        '
        Me.txtMiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMiles.Location = New System.Drawing.Point(40, 24)
        Me.txtMiles.Name = "txtMiles"
        Me.txtMiles.Size = New System.Drawing.Size(56, 26)
        Me.txtMiles.TabIndex = 1
        Me.txtMiles.Text = "0"
        Me.txtMiles.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(104, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Miles of Route"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(256, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Times Travelled"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTimes
        '
        Me.txtTimes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTimes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimes.Location = New System.Drawing.Point(200, 24)
        Me.txtTimes.Name = "txtTimes"
        Me.txtTimes.Size = New System.Drawing.Size(48, 26)
        Me.txtTimes.TabIndex = 2
        Me.txtTimes.Text = "1"
        Me.txtTimes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRoute
        '
        Me.cboRoute.Location = New System.Drawing.Point(112, 56)
        Me.cboRoute.Name = "cboRoute"
        Me.cboRoute.Size = New System.Drawing.Size(216, 21)
        Me.cboRoute.TabIndex = 6
        '
        'lblAddRoute
        '
        Me.lblAddRoute.Location = New System.Drawing.Point(232, 80)
        Me.lblAddRoute.Name = "lblAddRoute"
        Me.lblAddRoute.Size = New System.Drawing.Size(48, 16)
        Me.lblAddRoute.TabIndex = 5
        Me.lblAddRoute.TabStop = True
        Me.lblAddRoute.Text = "Add/Edit"
        Me.lblAddRoute.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeleteRoute
        '
        Me.lblDeleteRoute.Enabled = False
        Me.lblDeleteRoute.Location = New System.Drawing.Point(288, 80)
        Me.lblDeleteRoute.Name = "lblDeleteRoute"
        Me.lblDeleteRoute.Size = New System.Drawing.Size(40, 16)
        Me.lblDeleteRoute.TabIndex = 6
        Me.lblDeleteRoute.TabStop = True
        Me.lblDeleteRoute.Text = "Delete"
        Me.lblDeleteRoute.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(104, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 24)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Fuel Mileage"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMPG
        '
        Me.txtMPG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMPG.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMPG.Location = New System.Drawing.Point(48, 88)
        Me.txtMPG.Name = "txtMPG"
        Me.txtMPG.Size = New System.Drawing.Size(48, 26)
        Me.txtMPG.TabIndex = 3
        Me.txtMPG.Text = "0"
        Me.txtMPG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDeleteCars
        '
        Me.lblDeleteCars.Enabled = False
        Me.lblDeleteCars.Location = New System.Drawing.Point(288, 144)
        Me.lblDeleteCars.Name = "lblDeleteCars"
        Me.lblDeleteCars.Size = New System.Drawing.Size(40, 16)
        Me.lblDeleteCars.TabIndex = 11
        Me.lblDeleteCars.TabStop = True
        Me.lblDeleteCars.Text = "Delete"
        Me.lblDeleteCars.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAddCars
        '
        Me.lblAddCars.Location = New System.Drawing.Point(232, 144)
        Me.lblAddCars.Name = "lblAddCars"
        Me.lblAddCars.Size = New System.Drawing.Size(48, 16)
        Me.lblAddCars.TabIndex = 10
        Me.lblAddCars.TabStop = True
        Me.lblAddCars.Text = "Add/Edit"
        Me.lblAddCars.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCars
        '
        Me.cboCars.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCars.Location = New System.Drawing.Point(112, 120)
        Me.cboCars.Name = "cboCars"
        Me.cboCars.Size = New System.Drawing.Size(216, 21)
        Me.cboCars.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(104, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 24)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Cost of Gas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGasCost
        '
        Me.txtGasCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGasCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGasCost.Location = New System.Drawing.Point(48, 152)
        Me.txtGasCost.Name = "txtGasCost"
        Me.txtGasCost.Size = New System.Drawing.Size(48, 26)
        Me.txtGasCost.TabIndex = 4
        Me.txtGasCost.Text = "0"
        Me.txtGasCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEditGas
        '
        Me.lblEditGas.Location = New System.Drawing.Point(232, 208)
        Me.lblEditGas.Name = "lblEditGas"
        Me.lblEditGas.Size = New System.Drawing.Size(32, 16)
        Me.lblEditGas.TabIndex = 15
        Me.lblEditGas.TabStop = True
        Me.lblEditGas.Text = "Edit"
        Me.lblEditGas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTypeOfGas
        '
        Me.cboTypeOfGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTypeOfGas.Location = New System.Drawing.Point(136, 184)
        Me.cboTypeOfGas.Name = "cboTypeOfGas"
        Me.cboTypeOfGas.Size = New System.Drawing.Size(160, 21)
        Me.cboTypeOfGas.TabIndex = 8
        '
        'lblCost
        '
        Me.lblCost.BackColor = System.Drawing.SystemColors.Control
        Me.lblCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCost.Location = New System.Drawing.Point(184, 248)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(192, 20)
        Me.lblCost.TabIndex = 16
        Me.lblCost.Text = "TOTAL COST    $00,000.00"
        Me.lblCost.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(104, 216)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 24)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Contributors"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtContribs
        '
        Me.txtContribs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContribs.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContribs.Location = New System.Drawing.Point(48, 216)
        Me.txtContribs.Name = "txtContribs"
        Me.txtContribs.Size = New System.Drawing.Size(48, 26)
        Me.txtContribs.TabIndex = 5
        Me.txtContribs.Text = "1"
        Me.txtContribs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPerPerson
        '
        Me.lblPerPerson.BackColor = System.Drawing.SystemColors.Control
        Me.lblPerPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerPerson.Location = New System.Drawing.Point(184, 272)
        Me.lblPerPerson.Name = "lblPerPerson"
        Me.lblPerPerson.Size = New System.Drawing.Size(192, 20)
        Me.lblPerPerson.TabIndex = 19
        Me.lblPerPerson.Text = "PER PERSON    $00,000.00"
        Me.lblPerPerson.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCalculate
        '
        Me.lblCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalculate.Location = New System.Drawing.Point(40, 264)
        Me.lblCalculate.Name = "lblCalculate"
        Me.lblCalculate.Size = New System.Drawing.Size(96, 24)
        Me.lblCalculate.TabIndex = 0
        Me.lblCalculate.TabStop = True
        Me.lblCalculate.Text = "Calculate"
        Me.lblCalculate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClear
        '
        Me.lblClear.Location = New System.Drawing.Point(144, 270)
        Me.lblClear.Name = "lblClear"
        Me.lblClear.Size = New System.Drawing.Size(32, 16)
        Me.lblClear.TabIndex = 20
        Me.lblClear.TabStop = True
        Me.lblClear.Text = "Clear"
        Me.lblClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAbout
        '
        Me.lblAbout.Location = New System.Drawing.Point(360, 287)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(40, 16)
        Me.lblAbout.TabIndex = 21
        Me.lblAbout.TabStop = True
        Me.lblAbout.Text = "About"
        Me.lblAbout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 302)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAbout, Me.lblClear, Me.lblCalculate, Me.lblPerPerson, Me.Label6, Me.txtContribs, Me.lblCost, Me.lblEditGas, Me.cboTypeOfGas, Me.Label4, Me.txtGasCost, Me.lblDeleteCars, Me.lblAddCars, Me.cboCars, Me.Label3, Me.txtMPG, Me.lblDeleteRoute, Me.lblAddRoute, Me.cboRoute, Me.Label2, Me.txtTimes, Me.Label1, Me.txtMiles})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Jalveto's Gas Calculator"
        Me.ResumeLayout(False)

    End Sub

End Class
