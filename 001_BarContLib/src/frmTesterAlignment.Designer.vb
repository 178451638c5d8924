<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTesterAlignment
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdLzProbesGo As System.Windows.Forms.Button
	Public WithEvents cmdLzOCRGo As System.Windows.Forms.Button
	Public WithEvents cmdSetLzProbes As System.Windows.Forms.Button
	Public WithEvents txtLzProbeTips As System.Windows.Forms.TextBox
	Public WithEvents cmdSetLzOCR As System.Windows.Forms.Button
	Public WithEvents txtLzOCR As System.Windows.Forms.TextBox
	Public WithEvents cmdFindFocus As System.Windows.Forms.Button
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents cmdAlignmentMenu As System.Windows.Forms.Button
	Public WithEvents txtLoadTraysx As System.Windows.Forms.TextBox
	Public WithEvents cmdSetLoadTraysX As System.Windows.Forms.Button
	Public WithEvents cmdCalcXPark As System.Windows.Forms.Button
	Public WithEvents cmdCalculateTrayBottom As System.Windows.Forms.Button
	Public WithEvents txtReturnERYPos As System.Windows.Forms.TextBox
	Public WithEvents txtZOCR As System.Windows.Forms.TextBox
	Public WithEvents cmdSetRevEdgeRefY As System.Windows.Forms.Button
	Public WithEvents txtXParkPosition As System.Windows.Forms.TextBox
	Public WithEvents cmdSetYTrayPos As System.Windows.Forms.Button
	Public WithEvents txtSetYTrayPos As System.Windows.Forms.TextBox
	Public WithEvents cmdSetEdgeRefY As System.Windows.Forms.Button
	Public WithEvents txtYEdgeRef As System.Windows.Forms.TextBox
	Public WithEvents txtYOCR As System.Windows.Forms.TextBox
	Public WithEvents cmdYOCR As System.Windows.Forms.Button
	Public WithEvents txtHoldingHeight As System.Windows.Forms.TextBox
	Public WithEvents cmdZHoldingHeight As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtZEdgeRef As System.Windows.Forms.TextBox
	Public WithEvents cmdSetEdgeReference As System.Windows.Forms.Button
	Public WithEvents txtTrayBottomPosition As System.Windows.Forms.TextBox
	Public WithEvents _cmbMoveTo_3 As System.Windows.Forms.ComboBox
	Public WithEvents _cmbMoveTo_2 As System.Windows.Forms.ComboBox
	Public WithEvents _cmbMoveTo_1 As System.Windows.Forms.ComboBox
	Public WithEvents _cmdMoveTo_1 As System.Windows.Forms.Button
	Public WithEvents _cmdMoveTo_3 As System.Windows.Forms.Button
	Public WithEvents _cmdMoveTo_2 As System.Windows.Forms.Button
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdSetOCRZPos As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTesterAlignment))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdAlignmentMenu = New System.Windows.Forms.Button()
		Me.cmdLzProbesGo = New System.Windows.Forms.Button()
		Me.cmdLzOCRGo = New System.Windows.Forms.Button()
		Me.cmdSetLzProbes = New System.Windows.Forms.Button()
		Me.txtLzProbeTips = New System.Windows.Forms.TextBox()
		Me.cmdSetLzOCR = New System.Windows.Forms.Button()
		Me.txtLzOCR = New System.Windows.Forms.TextBox()
		Me.cmdFindFocus = New System.Windows.Forms.Button()
		Me.PBarSave = New System.Windows.Forms.ProgressBar()
		Me.txtLoadTraysx = New System.Windows.Forms.TextBox()
		Me.cmdSetLoadTraysX = New System.Windows.Forms.Button()
		Me.cmdCalcXPark = New System.Windows.Forms.Button()
		Me.cmdCalculateTrayBottom = New System.Windows.Forms.Button()
		Me.txtReturnERYPos = New System.Windows.Forms.TextBox()
		Me.txtZOCR = New System.Windows.Forms.TextBox()
		Me.cmdSetRevEdgeRefY = New System.Windows.Forms.Button()
		Me.txtXParkPosition = New System.Windows.Forms.TextBox()
		Me.cmdSetYTrayPos = New System.Windows.Forms.Button()
		Me.txtSetYTrayPos = New System.Windows.Forms.TextBox()
		Me.cmdSetEdgeRefY = New System.Windows.Forms.Button()
		Me.txtYEdgeRef = New System.Windows.Forms.TextBox()
		Me.txtYOCR = New System.Windows.Forms.TextBox()
		Me.cmdYOCR = New System.Windows.Forms.Button()
		Me.txtHoldingHeight = New System.Windows.Forms.TextBox()
		Me.cmdZHoldingHeight = New System.Windows.Forms.Button()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.txtZEdgeRef = New System.Windows.Forms.TextBox()
		Me.cmdSetEdgeReference = New System.Windows.Forms.Button()
		Me.txtTrayBottomPosition = New System.Windows.Forms.TextBox()
		Me._cmbMoveTo_3 = New System.Windows.Forms.ComboBox()
		Me._cmbMoveTo_2 = New System.Windows.Forms.ComboBox()
		Me._cmbMoveTo_1 = New System.Windows.Forms.ComboBox()
		Me._cmdMoveTo_1 = New System.Windows.Forms.Button()
		Me._cmdMoveTo_3 = New System.Windows.Forms.Button()
		Me._cmdMoveTo_2 = New System.Windows.Forms.Button()
		Me.cmdCloseForm = New System.Windows.Forms.Button()
		Me.cmdSetOCRZPos = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'cmdAlignmentMenu
		'
		Me.cmdAlignmentMenu.Image = CType(resources.GetObject("cmdAlignmentMenu.Image"), System.Drawing.Image)
		Me.cmdAlignmentMenu.Location = New System.Drawing.Point(180, 420)
		Me.cmdAlignmentMenu.Name = "cmdAlignmentMenu"
		Me.cmdAlignmentMenu.Size = New System.Drawing.Size(37, 37)
		Me.cmdAlignmentMenu.TabIndex = 28
		Me.cmdAlignmentMenu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdAlignmentMenu, "Barcont Alignment Menu")
		Me.cmdAlignmentMenu.UseVisualStyleBackColor = True
		'
		'cmdLzProbesGo
		'
		Me.cmdLzProbesGo.Location = New System.Drawing.Point(196, 372)
		Me.cmdLzProbesGo.Name = "cmdLzProbesGo"
		Me.cmdLzProbesGo.Size = New System.Drawing.Size(59, 23)
		Me.cmdLzProbesGo.TabIndex = 36
		Me.cmdLzProbesGo.Text = "GO!"
		Me.cmdLzProbesGo.UseVisualStyleBackColor = True
		'
		'cmdLzOCRGo
		'
		Me.cmdLzOCRGo.Location = New System.Drawing.Point(196, 350)
		Me.cmdLzOCRGo.Name = "cmdLzOCRGo"
		Me.cmdLzOCRGo.Size = New System.Drawing.Size(59, 23)
		Me.cmdLzOCRGo.TabIndex = 35
		Me.cmdLzOCRGo.Text = "GO!"
		Me.cmdLzOCRGo.UseVisualStyleBackColor = True
		'
		'cmdSetLzProbes
		'
		Me.cmdSetLzProbes.Location = New System.Drawing.Point(14, 372)
		Me.cmdSetLzProbes.Name = "cmdSetLzProbes"
		Me.cmdSetLzProbes.Size = New System.Drawing.Size(181, 23)
		Me.cmdSetLzProbes.TabIndex = 34
		Me.cmdSetLzProbes.Text = "Set Lz Probe Tips"
		Me.cmdSetLzProbes.UseVisualStyleBackColor = True
		'
		'txtLzProbeTips
		'
		Me.txtLzProbeTips.AcceptsReturn = True
		Me.txtLzProbeTips.Location = New System.Drawing.Point(256, 372)
		Me.txtLzProbeTips.MaxLength = 0
		Me.txtLzProbeTips.Name = "txtLzProbeTips"
		Me.txtLzProbeTips.Size = New System.Drawing.Size(75, 20)
		Me.txtLzProbeTips.TabIndex = 33
		Me.txtLzProbeTips.Text = "Text1"
		'
		'cmdSetLzOCR
		'
		Me.cmdSetLzOCR.Location = New System.Drawing.Point(14, 350)
		Me.cmdSetLzOCR.Name = "cmdSetLzOCR"
		Me.cmdSetLzOCR.Size = New System.Drawing.Size(181, 23)
		Me.cmdSetLzOCR.TabIndex = 32
		Me.cmdSetLzOCR.Text = "Set Lz OCR"
		Me.cmdSetLzOCR.UseVisualStyleBackColor = True
		'
		'txtLzOCR
		'
		Me.txtLzOCR.AcceptsReturn = True
		Me.txtLzOCR.Location = New System.Drawing.Point(256, 350)
		Me.txtLzOCR.MaxLength = 0
		Me.txtLzOCR.Name = "txtLzOCR"
		Me.txtLzOCR.Size = New System.Drawing.Size(75, 20)
		Me.txtLzOCR.TabIndex = 31
		Me.txtLzOCR.Text = "Text1"
		'
		'cmdFindFocus
		'
		Me.cmdFindFocus.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.cmdFindFocus.Image = CType(resources.GetObject("cmdFindFocus.Image"), System.Drawing.Image)
		Me.cmdFindFocus.Location = New System.Drawing.Point(142, 278)
		Me.cmdFindFocus.Name = "cmdFindFocus"
		Me.cmdFindFocus.Size = New System.Drawing.Size(53, 45)
		Me.cmdFindFocus.TabIndex = 30
		Me.cmdFindFocus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFindFocus.UseVisualStyleBackColor = True
		'
		'PBarSave
		'
		Me.PBarSave.Location = New System.Drawing.Point(224, 400)
		Me.PBarSave.Name = "PBarSave"
		Me.PBarSave.Size = New System.Drawing.Size(109, 19)
		Me.PBarSave.TabIndex = 29
		Me.PBarSave.Visible = False
		'
		'txtLoadTraysx
		'
		Me.txtLoadTraysx.AcceptsReturn = True
		Me.txtLoadTraysx.Location = New System.Drawing.Point(256, 324)
		Me.txtLoadTraysx.MaxLength = 0
		Me.txtLoadTraysx.Name = "txtLoadTraysx"
		Me.txtLoadTraysx.Size = New System.Drawing.Size(75, 20)
		Me.txtLoadTraysx.TabIndex = 27
		Me.txtLoadTraysx.Text = "Text1"
		'
		'cmdSetLoadTraysX
		'
		Me.cmdSetLoadTraysX.Location = New System.Drawing.Point(14, 326)
		Me.cmdSetLoadTraysX.Name = "cmdSetLoadTraysX"
		Me.cmdSetLoadTraysX.Size = New System.Drawing.Size(181, 23)
		Me.cmdSetLoadTraysX.TabIndex = 26
		Me.cmdSetLoadTraysX.Text = "Set Load Trays X"
		Me.cmdSetLoadTraysX.UseVisualStyleBackColor = True
		'
		'cmdCalcXPark
		'
		Me.cmdCalcXPark.Location = New System.Drawing.Point(14, 182)
		Me.cmdCalcXPark.Name = "cmdCalcXPark"
		Me.cmdCalcXPark.Size = New System.Drawing.Size(181, 23)
		Me.cmdCalcXPark.TabIndex = 22
		Me.cmdCalcXPark.Text = "Calculate X Park Position"
		Me.cmdCalcXPark.UseVisualStyleBackColor = True
		'
		'cmdCalculateTrayBottom
		'
		Me.cmdCalculateTrayBottom.Location = New System.Drawing.Point(14, 160)
		Me.cmdCalculateTrayBottom.Name = "cmdCalculateTrayBottom"
		Me.cmdCalculateTrayBottom.Size = New System.Drawing.Size(181, 23)
		Me.cmdCalculateTrayBottom.TabIndex = 7
		Me.cmdCalculateTrayBottom.Text = "Calculate Z Tray Bottom Position"
		Me.cmdCalculateTrayBottom.UseVisualStyleBackColor = True
		'
		'txtReturnERYPos
		'
		Me.txtReturnERYPos.AcceptsReturn = True
		Me.txtReturnERYPos.Location = New System.Drawing.Point(256, 252)
		Me.txtReturnERYPos.MaxLength = 0
		Me.txtReturnERYPos.Name = "txtReturnERYPos"
		Me.txtReturnERYPos.Size = New System.Drawing.Size(75, 20)
		Me.txtReturnERYPos.TabIndex = 25
		Me.txtReturnERYPos.Text = "Text1"
		'
		'txtZOCR
		'
		Me.txtZOCR.AcceptsReturn = True
		Me.txtZOCR.Location = New System.Drawing.Point(256, 278)
		Me.txtZOCR.MaxLength = 0
		Me.txtZOCR.Name = "txtZOCR"
		Me.txtZOCR.Size = New System.Drawing.Size(75, 20)
		Me.txtZOCR.TabIndex = 24
		Me.txtZOCR.Text = "Text1"
		'
		'cmdSetRevEdgeRefY
		'
		Me.cmdSetRevEdgeRefY.Location = New System.Drawing.Point(14, 252)
		Me.cmdSetRevEdgeRefY.Name = "cmdSetRevEdgeRefY"
		Me.cmdSetRevEdgeRefY.Size = New System.Drawing.Size(181, 23)
		Me.cmdSetRevEdgeRefY.TabIndex = 23
		Me.cmdSetRevEdgeRefY.Text = "Set Reverse Edge Reference Y"
		Me.cmdSetRevEdgeRefY.UseVisualStyleBackColor = True
		'
		'txtXParkPosition
		'
		Me.txtXParkPosition.AcceptsReturn = True
		Me.txtXParkPosition.Location = New System.Drawing.Point(256, 182)
		Me.txtXParkPosition.MaxLength = 0
		Me.txtXParkPosition.Name = "txtXParkPosition"
		Me.txtXParkPosition.Size = New System.Drawing.Size(75, 20)
		Me.txtXParkPosition.TabIndex = 21
		Me.txtXParkPosition.Text = "Text1"
		'
		'cmdSetYTrayPos
		'
		Me.cmdSetYTrayPos.Location = New System.Drawing.Point(14, 138)
		Me.cmdSetYTrayPos.Name = "cmdSetYTrayPos"
		Me.cmdSetYTrayPos.Size = New System.Drawing.Size(181, 23)
		Me.cmdSetYTrayPos.TabIndex = 20
		Me.cmdSetYTrayPos.Text = "Set Y Tray Location"
		Me.cmdSetYTrayPos.UseVisualStyleBackColor = True
		'
		'txtSetYTrayPos
		'
		Me.txtSetYTrayPos.AcceptsReturn = True
		Me.txtSetYTrayPos.Location = New System.Drawing.Point(256, 138)
		Me.txtSetYTrayPos.MaxLength = 0
		Me.txtSetYTrayPos.Name = "txtSetYTrayPos"
		Me.txtSetYTrayPos.Size = New System.Drawing.Size(75, 20)
		Me.txtSetYTrayPos.TabIndex = 19
		Me.txtSetYTrayPos.Text = "Text1"
		'
		'cmdSetEdgeRefY
		'
		Me.cmdSetEdgeRefY.Location = New System.Drawing.Point(14, 230)
		Me.cmdSetEdgeRefY.Name = "cmdSetEdgeRefY"
		Me.cmdSetEdgeRefY.Size = New System.Drawing.Size(181, 23)
		Me.cmdSetEdgeRefY.TabIndex = 18
		Me.cmdSetEdgeRefY.Text = "Set Forward Edge Reference Y"
		Me.cmdSetEdgeRefY.UseVisualStyleBackColor = True
		'
		'txtYEdgeRef
		'
		Me.txtYEdgeRef.AcceptsReturn = True
		Me.txtYEdgeRef.Location = New System.Drawing.Point(256, 230)
		Me.txtYEdgeRef.MaxLength = 0
		Me.txtYEdgeRef.Name = "txtYEdgeRef"
		Me.txtYEdgeRef.Size = New System.Drawing.Size(75, 20)
		Me.txtYEdgeRef.TabIndex = 17
		Me.txtYEdgeRef.Text = "Text1"
		'
		'txtYOCR
		'
		Me.txtYOCR.AcceptsReturn = True
		Me.txtYOCR.Location = New System.Drawing.Point(256, 300)
		Me.txtYOCR.MaxLength = 0
		Me.txtYOCR.Name = "txtYOCR"
		Me.txtYOCR.Size = New System.Drawing.Size(75, 20)
		Me.txtYOCR.TabIndex = 16
		Me.txtYOCR.Text = "Text1"
		'
		'cmdYOCR
		'
		Me.cmdYOCR.Location = New System.Drawing.Point(14, 300)
		Me.cmdYOCR.Name = "cmdYOCR"
		Me.cmdYOCR.Size = New System.Drawing.Size(129, 23)
		Me.cmdYOCR.TabIndex = 15
		Me.cmdYOCR.Text = "Set OCR Y Position"
		Me.cmdYOCR.UseVisualStyleBackColor = True
		'
		'txtHoldingHeight
		'
		Me.txtHoldingHeight.AcceptsReturn = True
		Me.txtHoldingHeight.Location = New System.Drawing.Point(256, 112)
		Me.txtHoldingHeight.MaxLength = 0
		Me.txtHoldingHeight.Name = "txtHoldingHeight"
		Me.txtHoldingHeight.Size = New System.Drawing.Size(75, 20)
		Me.txtHoldingHeight.TabIndex = 13
		Me.txtHoldingHeight.Text = "Text1"
		'
		'cmdZHoldingHeight
		'
		Me.cmdZHoldingHeight.Location = New System.Drawing.Point(14, 112)
		Me.cmdZHoldingHeight.Name = "cmdZHoldingHeight"
		Me.cmdZHoldingHeight.Size = New System.Drawing.Size(181, 23)
		Me.cmdZHoldingHeight.TabIndex = 12
		Me.cmdZHoldingHeight.Text = "Set Z Holding Height Position"
		Me.cmdZHoldingHeight.UseVisualStyleBackColor = True
		'
		'cmdSave
		'
		Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
		Me.cmdSave.Location = New System.Drawing.Point(224, 420)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(37, 37)
		Me.cmdSave.TabIndex = 11
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSave.UseVisualStyleBackColor = True
		'
		'txtZEdgeRef
		'
		Me.txtZEdgeRef.AcceptsReturn = True
		Me.txtZEdgeRef.Location = New System.Drawing.Point(256, 208)
		Me.txtZEdgeRef.MaxLength = 0
		Me.txtZEdgeRef.Name = "txtZEdgeRef"
		Me.txtZEdgeRef.Size = New System.Drawing.Size(75, 20)
		Me.txtZEdgeRef.TabIndex = 10
		Me.txtZEdgeRef.Text = "Text1"
		'
		'cmdSetEdgeReference
		'
		Me.cmdSetEdgeReference.Location = New System.Drawing.Point(14, 208)
		Me.cmdSetEdgeReference.Name = "cmdSetEdgeReference"
		Me.cmdSetEdgeReference.Size = New System.Drawing.Size(181, 23)
		Me.cmdSetEdgeReference.TabIndex = 9
		Me.cmdSetEdgeReference.Text = "Set Edge Reference Z"
		Me.cmdSetEdgeReference.UseVisualStyleBackColor = True
		'
		'txtTrayBottomPosition
		'
		Me.txtTrayBottomPosition.AcceptsReturn = True
		Me.txtTrayBottomPosition.Location = New System.Drawing.Point(256, 160)
		Me.txtTrayBottomPosition.MaxLength = 0
		Me.txtTrayBottomPosition.Name = "txtTrayBottomPosition"
		Me.txtTrayBottomPosition.Size = New System.Drawing.Size(75, 20)
		Me.txtTrayBottomPosition.TabIndex = 8
		Me.txtTrayBottomPosition.Text = "Text1"
		'
		'_cmbMoveTo_3
		'
		Me._cmbMoveTo_3.Location = New System.Drawing.Point(160, 80)
		Me._cmbMoveTo_3.Name = "_cmbMoveTo_3"
		Me._cmbMoveTo_3.Size = New System.Drawing.Size(173, 21)
		Me._cmbMoveTo_3.TabIndex = 6
		Me._cmbMoveTo_3.Text = "0"
		'
		'_cmbMoveTo_2
		'
		Me._cmbMoveTo_2.Location = New System.Drawing.Point(160, 44)
		Me._cmbMoveTo_2.Name = "_cmbMoveTo_2"
		Me._cmbMoveTo_2.Size = New System.Drawing.Size(173, 21)
		Me._cmbMoveTo_2.TabIndex = 5
		Me._cmbMoveTo_2.Text = "0"
		'
		'_cmbMoveTo_1
		'
		Me._cmbMoveTo_1.Location = New System.Drawing.Point(160, 10)
		Me._cmbMoveTo_1.Name = "_cmbMoveTo_1"
		Me._cmbMoveTo_1.Size = New System.Drawing.Size(173, 21)
		Me._cmbMoveTo_1.TabIndex = 4
		Me._cmbMoveTo_1.Text = "0"
		'
		'_cmdMoveTo_1
		'
		Me._cmdMoveTo_1.Location = New System.Drawing.Point(10, 4)
		Me._cmdMoveTo_1.Name = "_cmdMoveTo_1"
		Me._cmdMoveTo_1.Size = New System.Drawing.Size(135, 33)
		Me._cmdMoveTo_1.TabIndex = 3
		Me._cmdMoveTo_1.Text = "Move To X"
		Me._cmdMoveTo_1.UseVisualStyleBackColor = True
		'
		'_cmdMoveTo_3
		'
		Me._cmdMoveTo_3.Location = New System.Drawing.Point(10, 72)
		Me._cmdMoveTo_3.Name = "_cmdMoveTo_3"
		Me._cmdMoveTo_3.Size = New System.Drawing.Size(135, 33)
		Me._cmdMoveTo_3.TabIndex = 2
		Me._cmdMoveTo_3.Text = "Move To Z"
		Me._cmdMoveTo_3.UseVisualStyleBackColor = True
		'
		'_cmdMoveTo_2
		'
		Me._cmdMoveTo_2.Location = New System.Drawing.Point(10, 38)
		Me._cmdMoveTo_2.Name = "_cmdMoveTo_2"
		Me._cmdMoveTo_2.Size = New System.Drawing.Size(135, 33)
		Me._cmdMoveTo_2.TabIndex = 1
		Me._cmdMoveTo_2.Text = "Move To Y"
		Me._cmdMoveTo_2.UseVisualStyleBackColor = True
		'
		'cmdCloseForm
		'
		Me.cmdCloseForm.Location = New System.Drawing.Point(264, 420)
		Me.cmdCloseForm.Name = "cmdCloseForm"
		Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
		Me.cmdCloseForm.TabIndex = 0
		Me.cmdCloseForm.Text = "Close"
		Me.cmdCloseForm.UseVisualStyleBackColor = True
		'
		'cmdSetOCRZPos
		'
		Me.cmdSetOCRZPos.Location = New System.Drawing.Point(14, 278)
		Me.cmdSetOCRZPos.Name = "cmdSetOCRZPos"
		Me.cmdSetOCRZPos.Size = New System.Drawing.Size(129, 23)
		Me.cmdSetOCRZPos.TabIndex = 14
		Me.cmdSetOCRZPos.Text = "Set OCR Z Position"
		Me.cmdSetOCRZPos.UseVisualStyleBackColor = True
		'
		'frmTesterAlignment
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(346, 461)
		Me.Controls.Add(Me.cmdLzProbesGo)
		Me.Controls.Add(Me.cmdLzOCRGo)
		Me.Controls.Add(Me.cmdSetLzProbes)
		Me.Controls.Add(Me.txtLzProbeTips)
		Me.Controls.Add(Me.cmdSetLzOCR)
		Me.Controls.Add(Me.txtLzOCR)
		Me.Controls.Add(Me.cmdFindFocus)
		Me.Controls.Add(Me.PBarSave)
		Me.Controls.Add(Me.cmdAlignmentMenu)
		Me.Controls.Add(Me.txtLoadTraysx)
		Me.Controls.Add(Me.cmdSetLoadTraysX)
		Me.Controls.Add(Me.cmdCalcXPark)
		Me.Controls.Add(Me.cmdCalculateTrayBottom)
		Me.Controls.Add(Me.txtReturnERYPos)
		Me.Controls.Add(Me.txtZOCR)
		Me.Controls.Add(Me.cmdSetRevEdgeRefY)
		Me.Controls.Add(Me.txtXParkPosition)
		Me.Controls.Add(Me.cmdSetYTrayPos)
		Me.Controls.Add(Me.txtSetYTrayPos)
		Me.Controls.Add(Me.cmdSetEdgeRefY)
		Me.Controls.Add(Me.txtYEdgeRef)
		Me.Controls.Add(Me.txtYOCR)
		Me.Controls.Add(Me.cmdYOCR)
		Me.Controls.Add(Me.txtHoldingHeight)
		Me.Controls.Add(Me.cmdZHoldingHeight)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.txtZEdgeRef)
		Me.Controls.Add(Me.cmdSetEdgeReference)
		Me.Controls.Add(Me.txtTrayBottomPosition)
		Me.Controls.Add(Me._cmbMoveTo_3)
		Me.Controls.Add(Me._cmbMoveTo_2)
		Me.Controls.Add(Me._cmbMoveTo_1)
		Me.Controls.Add(Me._cmdMoveTo_1)
		Me.Controls.Add(Me._cmdMoveTo_3)
		Me.Controls.Add(Me._cmdMoveTo_2)
		Me.Controls.Add(Me.cmdCloseForm)
		Me.Controls.Add(Me.cmdSetOCRZPos)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmTesterAlignment"
		Me.Text = "Tester Alignment Menu"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
