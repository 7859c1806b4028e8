<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ICItemUnits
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ICItemUnits))
		Me.itemunitcode = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.itemunitdesc = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Cntr = New System.Windows.Forms.Panel
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.Find_Now = New System.Windows.Forms.Button
		Me.FindStr = New System.Windows.Forms.TextBox
		Me.GridFind = New System.Windows.Forms.DataGridView
		Me.cmdExt = New System.Windows.Forms.Button
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.cmdRev = New System.Windows.Forms.Button
		Me.cmdEdt = New System.Windows.Forms.Button
		Me.cmdNew = New System.Windows.Forms.Button
		Me.cmdSav = New System.Windows.Forms.Button
		Me.btnRefresh = New System.Windows.Forms.Button
		Me.Cntr.SuspendLayout()
		Me.Panel2.SuspendLayout()
		CType(Me.GridFind, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'itemunitcode
		'
		Me.itemunitcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.itemunitcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
		Me.itemunitcode.BackColor = System.Drawing.Color.Lavender
		Me.itemunitcode.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.itemunitcode.ForeColor = System.Drawing.Color.Black
		Me.itemunitcode.Location = New System.Drawing.Point(84, 118)
		Me.itemunitcode.MaxLength = 0
		Me.itemunitcode.Name = "itemunitcode"
		Me.itemunitcode.ReadOnly = True
		Me.itemunitcode.Size = New System.Drawing.Size(124, 21)
		Me.itemunitcode.TabIndex = 6
		Me.itemunitcode.TabStop = False
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(45, 122)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(38, 13)
		Me.Label2.TabIndex = 33
		Me.Label2.Text = "Code :"
		'
		'itemunitdesc
		'
		Me.itemunitdesc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.itemunitdesc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
		Me.itemunitdesc.BackColor = System.Drawing.Color.White
		Me.itemunitdesc.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.itemunitdesc.ForeColor = System.Drawing.Color.Black
		Me.itemunitdesc.Location = New System.Drawing.Point(84, 150)
		Me.itemunitdesc.MaxLength = 50
		Me.itemunitdesc.Name = "itemunitdesc"
		Me.itemunitdesc.Size = New System.Drawing.Size(303, 21)
		Me.itemunitdesc.TabIndex = 7
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(17, 154)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(66, 13)
		Me.Label5.TabIndex = 50
		Me.Label5.Text = "Description :"
		'
		'Cntr
		'
		Me.Cntr.BackColor = System.Drawing.Color.Lavender
		Me.Cntr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Cntr.Controls.Add(Me.Label5)
		Me.Cntr.Controls.Add(Me.itemunitdesc)
		Me.Cntr.Controls.Add(Me.Label2)
		Me.Cntr.Controls.Add(Me.itemunitcode)
		Me.Cntr.Location = New System.Drawing.Point(364, 40)
		Me.Cntr.Name = "Cntr"
		Me.Cntr.Size = New System.Drawing.Size(394, 303)
		Me.Cntr.TabIndex = 3
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.Find_Now)
		Me.Panel2.Controls.Add(Me.FindStr)
		Me.Panel2.Controls.Add(Me.GridFind)
		Me.Panel2.Location = New System.Drawing.Point(4, 40)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(357, 352)
		Me.Panel2.TabIndex = 88
		'
		'Find_Now
		'
		Me.Find_Now.Location = New System.Drawing.Point(288, 325)
		Me.Find_Now.Name = "Find_Now"
		Me.Find_Now.Size = New System.Drawing.Size(64, 23)
		Me.Find_Now.TabIndex = 58
		Me.Find_Now.Text = "Find_Now"
		Me.Find_Now.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Find_Now.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Find_Now.UseVisualStyleBackColor = True
		'
		'FindStr
		'
		Me.FindStr.BackColor = System.Drawing.Color.White
		Me.FindStr.Location = New System.Drawing.Point(20, 303)
		Me.FindStr.Name = "FindStr"
		Me.FindStr.Size = New System.Drawing.Size(314, 20)
		Me.FindStr.TabIndex = 1
		'
		'GridFind
		'
		Me.GridFind.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.GridFind.Location = New System.Drawing.Point(8, 8)
		Me.GridFind.Name = "GridFind"
		Me.GridFind.Size = New System.Drawing.Size(344, 292)
		Me.GridFind.TabIndex = 4
		'
		'cmdExt
		'
		Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"), System.Drawing.Image)
		Me.cmdExt.Location = New System.Drawing.Point(707, 346)
		Me.cmdExt.Name = "cmdExt"
		Me.cmdExt.Size = New System.Drawing.Size(51, 46)
		Me.cmdExt.TabIndex = 89
		Me.cmdExt.Text = "&Clos"
		Me.cmdExt.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdExt.UseVisualStyleBackColor = True
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.Lavender
		Me.Panel1.Controls.Add(Me.cmdRev)
		Me.Panel1.Controls.Add(Me.cmdEdt)
		Me.Panel1.Controls.Add(Me.cmdNew)
		Me.Panel1.Controls.Add(Me.cmdSav)
		Me.Panel1.Location = New System.Drawing.Point(364, 349)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(192, 43)
		Me.Panel1.TabIndex = 141
		'
		'cmdRev
		'
		Me.cmdRev.Image = CType(resources.GetObject("cmdRev.Image"), System.Drawing.Image)
		Me.cmdRev.Location = New System.Drawing.Point(142, 4)
		Me.cmdRev.Name = "cmdRev"
		Me.cmdRev.Size = New System.Drawing.Size(44, 35)
		Me.cmdRev.TabIndex = 5
		Me.cmdRev.Text = "&Can"
		Me.cmdRev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdRev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdRev.UseVisualStyleBackColor = True
		'
		'cmdEdt
		'
		Me.cmdEdt.Image = CType(resources.GetObject("cmdEdt.Image"), System.Drawing.Image)
		Me.cmdEdt.Location = New System.Drawing.Point(49, 4)
		Me.cmdEdt.Name = "cmdEdt"
		Me.cmdEdt.Size = New System.Drawing.Size(44, 35)
		Me.cmdEdt.TabIndex = 3
		Me.cmdEdt.Text = "&Edt"
		Me.cmdEdt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdEdt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdEdt.UseVisualStyleBackColor = True
		'
		'cmdNew
		'
		Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
		Me.cmdNew.Location = New System.Drawing.Point(4, 4)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.Size = New System.Drawing.Size(44, 35)
		Me.cmdNew.TabIndex = 2
		Me.cmdNew.Text = "&New"
		Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdNew.UseVisualStyleBackColor = True
		'
		'cmdSav
		'
		Me.cmdSav.Image = CType(resources.GetObject("cmdSav.Image"), System.Drawing.Image)
		Me.cmdSav.Location = New System.Drawing.Point(96, 4)
		Me.cmdSav.Name = "cmdSav"
		Me.cmdSav.Size = New System.Drawing.Size(44, 35)
		Me.cmdSav.TabIndex = 4
		Me.cmdSav.Text = "&Sav"
		Me.cmdSav.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdSav.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdSav.UseVisualStyleBackColor = True
		'
		'btnRefresh
		'
		Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
		Me.btnRefresh.Location = New System.Drawing.Point(364, 7)
		Me.btnRefresh.Name = "btnRefresh"
		Me.btnRefresh.Size = New System.Drawing.Size(37, 27)
		Me.btnRefresh.TabIndex = 142
		Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btnRefresh.UseVisualStyleBackColor = True
		'
		'ICItemUnits
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Lavender
		Me.ClientSize = New System.Drawing.Size(765, 398)
		Me.Controls.Add(Me.btnRefresh)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.cmdExt)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Cntr)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.Name = "ICItemUnits"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Item Units"
		Me.Cntr.ResumeLayout(False)
		Me.Cntr.PerformLayout()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		CType(Me.GridFind, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents itemunitcode As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents itemunitdesc As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Cntr As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents GridFind As System.Windows.Forms.DataGridView
	Friend WithEvents Find_Now As System.Windows.Forms.Button
	Friend WithEvents FindStr As System.Windows.Forms.TextBox
	Friend WithEvents cmdExt As System.Windows.Forms.Button
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents cmdRev As System.Windows.Forms.Button
	Friend WithEvents cmdEdt As System.Windows.Forms.Button
	Friend WithEvents cmdNew As System.Windows.Forms.Button
	Friend WithEvents cmdSav As System.Windows.Forms.Button
	Friend WithEvents btnRefresh As System.Windows.Forms.Button
End Class
