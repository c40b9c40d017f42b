<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BFORoomPlanFRM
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

    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Public WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Public WithEvents txtParent As System.Windows.Forms.TextBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Public WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomNo As System.Windows.Forms.Label
    Public WithEvents txtRoomNo As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomName As System.Windows.Forms.Label
    Public WithEvents txtRoomName As System.Windows.Forms.TextBox
    Friend WithEvents lblHouse As System.Windows.Forms.Label
    Public WithEvents txtHouse As System.Windows.Forms.TextBox
    Friend WithEvents lblSection As System.Windows.Forms.Label
    Public WithEvents txtSection As System.Windows.Forms.TextBox
    Friend WithEvents lblFloorName As System.Windows.Forms.Label
    Public WithEvents txtFloorName As System.Windows.Forms.TextBox
    Friend WithEvents lblFloor As System.Windows.Forms.Label
    Public WithEvents txtFloor As System.Windows.Forms.TextBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Public WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblY As System.Windows.Forms.Label
    Public WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents lblL As System.Windows.Forms.Label
    Public WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents lblR As System.Windows.Forms.Label
    Public WithEvents txtR As System.Windows.Forms.TextBox
    Friend WithEvents lblU As System.Windows.Forms.Label
    Public WithEvents txtU As System.Windows.Forms.TextBox
    Friend WithEvents lblD As System.Windows.Forms.Label
    Public WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents lblFlagType As System.Windows.Forms.Label
    Public WithEvents txtFlagType As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomType As System.Windows.Forms.Label
    Public WithEvents txtRoomType As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblID = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.lblParent = New System.Windows.Forms.Label
        Me.txtParent = New System.Windows.Forms.TextBox
        Me.lblCode = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.lblRoomNo = New System.Windows.Forms.Label
        Me.txtRoomNo = New System.Windows.Forms.TextBox
        Me.lblRoomName = New System.Windows.Forms.Label
        Me.txtRoomName = New System.Windows.Forms.TextBox
        Me.lblHouse = New System.Windows.Forms.Label
        Me.txtHouse = New System.Windows.Forms.TextBox
        Me.lblSection = New System.Windows.Forms.Label
        Me.txtSection = New System.Windows.Forms.TextBox
        Me.lblFloorName = New System.Windows.Forms.Label
        Me.txtFloorName = New System.Windows.Forms.TextBox
        Me.lblFloor = New System.Windows.Forms.Label
        Me.txtFloor = New System.Windows.Forms.TextBox
        Me.lblX = New System.Windows.Forms.Label
        Me.txtX = New System.Windows.Forms.TextBox
        Me.lblY = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.lblL = New System.Windows.Forms.Label
        Me.txtL = New System.Windows.Forms.TextBox
        Me.lblR = New System.Windows.Forms.Label
        Me.txtR = New System.Windows.Forms.TextBox
        Me.lblU = New System.Windows.Forms.Label
        Me.txtU = New System.Windows.Forms.TextBox
        Me.lblD = New System.Windows.Forms.Label
        Me.txtD = New System.Windows.Forms.TextBox
        Me.lblFlagType = New System.Windows.Forms.Label
        Me.txtFlagType = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblRoomType = New System.Windows.Forms.Label
        Me.txtRoomType = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(452, 524)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(373, 524)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 25)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "&OK"
        '
        'cmdNone
        '
        Me.cmdNone.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdNone.Location = New System.Drawing.Point(294, 524)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdNone.Text = "&Done"
        '
        'cmdPrint
        '
        Me.cmdPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdPrint.Location = New System.Drawing.Point(100, 524)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.Text = "&Print"
        Me.cmdPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdPrint.Location = New System.Drawing.Point(200, 524)
        Me.cmdPrint.Name = "cmdHelp"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.Text = "&Help"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(37, 14)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(87, 19)
        Me.lblID.Text = "ID"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(147, 12)
        Me.txtID.MaxLength = 30
        Me.txtID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(116, 23)
        Me.txtID.TabIndex = 0
        Me.txtID.Text = "txtID"
        '
        'lblParent
        '
        Me.lblParent.AutoSize = True
        Me.lblParent.Location = New System.Drawing.Point(37, 42)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(87, 19)
        Me.lblParent.Text = "Parent"
        '
        'txtParent
        '
        Me.txtParent.Location = New System.Drawing.Point(147, 40)
        Me.txtParent.MaxLength = 30
        Me.txtParent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParent.Name = "txtParent"
        Me.txtParent.Size = New System.Drawing.Size(116, 23)
        Me.txtParent.TabIndex = 1
        Me.txtParent.Text = "txtParent"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(37, 70)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(87, 19)
        Me.lblCode.Text = "Code"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(147, 68)
        Me.txtCode.MaxLength = 10
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(116, 23)
        Me.txtCode.TabIndex = 2
        Me.txtCode.Text = "txtCode"
        '
        'lblRoomNo
        '
        Me.lblRoomNo.AutoSize = True
        Me.lblRoomNo.Location = New System.Drawing.Point(37, 98)
        Me.lblRoomNo.Name = "lblRoomNo"
        Me.lblRoomNo.Size = New System.Drawing.Size(87, 19)
        Me.lblRoomNo.Text = "RoomNo"
        '
        'txtRoomNo
        '
        Me.txtRoomNo.Location = New System.Drawing.Point(147, 96)
        Me.txtRoomNo.MaxLength = 10
        Me.txtRoomNo.Name = "txtRoomNo"
        Me.txtRoomNo.Size = New System.Drawing.Size(116, 23)
        Me.txtRoomNo.TabIndex = 3
        Me.txtRoomNo.Text = "txtRoomNo"
        '
        'lblRoomName
        '
        Me.lblRoomName.AutoSize = True
        Me.lblRoomName.Location = New System.Drawing.Point(37, 126)
        Me.lblRoomName.Name = "lblRoomName"
        Me.lblRoomName.Size = New System.Drawing.Size(87, 19)
        Me.lblRoomName.Text = "RoomName"
        '
        'txtRoomName
        '
        Me.txtRoomName.Location = New System.Drawing.Point(147, 124)
        Me.txtRoomName.MaxLength = 50
        Me.txtRoomName.Name = "txtRoomName"
        Me.txtRoomName.Size = New System.Drawing.Size(116, 23)
        Me.txtRoomName.TabIndex = 4
        Me.txtRoomName.Text = "txtRoomName"
        '
        'lblHouse
        '
        Me.lblHouse.AutoSize = True
        Me.lblHouse.Location = New System.Drawing.Point(37, 154)
        Me.lblHouse.Name = "lblHouse"
        Me.lblHouse.Size = New System.Drawing.Size(87, 19)
        Me.lblHouse.Text = "House"
        '
        'txtHouse
        '
        Me.txtHouse.Location = New System.Drawing.Point(147, 152)
        Me.txtHouse.MaxLength = 10
        Me.txtHouse.Name = "txtHouse"
        Me.txtHouse.Size = New System.Drawing.Size(116, 23)
        Me.txtHouse.TabIndex = 5
        Me.txtHouse.Text = "txtHouse"
        '
        'lblSection
        '
        Me.lblSection.AutoSize = True
        Me.lblSection.Location = New System.Drawing.Point(37, 182)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(87, 19)
        Me.lblSection.Text = "Section"
        '
        'txtSection
        '
        Me.txtSection.Location = New System.Drawing.Point(147, 180)
        Me.txtSection.MaxLength = 10
        Me.txtSection.Name = "txtSection"
        Me.txtSection.Size = New System.Drawing.Size(116, 23)
        Me.txtSection.TabIndex = 6
        Me.txtSection.Text = "txtSection"
        '
        'lblFloorName
        '
        Me.lblFloorName.AutoSize = True
        Me.lblFloorName.Location = New System.Drawing.Point(37, 210)
        Me.lblFloorName.Name = "lblFloorName"
        Me.lblFloorName.Size = New System.Drawing.Size(87, 19)
        Me.lblFloorName.Text = "FloorName"
        '
        'txtFloorName
        '
        Me.txtFloorName.Location = New System.Drawing.Point(147, 208)
        Me.txtFloorName.MaxLength = 20
        Me.txtFloorName.Name = "txtFloorName"
        Me.txtFloorName.Size = New System.Drawing.Size(116, 23)
        Me.txtFloorName.TabIndex = 7
        Me.txtFloorName.Text = "txtFloorName"
        '
        'lblFloor
        '
        Me.lblFloor.AutoSize = True
        Me.lblFloor.Location = New System.Drawing.Point(37, 238)
        Me.lblFloor.Name = "lblFloor"
        Me.lblFloor.Size = New System.Drawing.Size(87, 19)
        Me.lblFloor.Text = "Floor"
        '
        'txtFloor
        '
        Me.txtFloor.Location = New System.Drawing.Point(147, 236)
        Me.txtFloor.MaxLength = 30
        Me.txtFloor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFloor.Name = "txtFloor"
        Me.txtFloor.Size = New System.Drawing.Size(116, 23)
        Me.txtFloor.TabIndex = 8
        Me.txtFloor.Text = "txtFloor"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(37, 266)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(87, 19)
        Me.lblX.Text = "X"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(147, 264)
        Me.txtX.MaxLength = 30
        Me.txtX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(116, 23)
        Me.txtX.TabIndex = 9
        Me.txtX.Text = "txtX"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(37, 294)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(87, 19)
        Me.lblY.Text = "Y"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(147, 292)
        Me.txtY.MaxLength = 30
        Me.txtY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(116, 23)
        Me.txtY.TabIndex = 10
        Me.txtY.Text = "txtY"
        '
        'lblL
        '
        Me.lblL.AutoSize = True
        Me.lblL.Location = New System.Drawing.Point(37, 322)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(87, 19)
        Me.lblL.Text = "L"
        '
        'txtL
        '
        Me.txtL.Location = New System.Drawing.Point(147, 320)
        Me.txtL.MaxLength = 30
        Me.txtL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(116, 23)
        Me.txtL.TabIndex = 11
        Me.txtL.Text = "txtL"
        '
        'lblR
        '
        Me.lblR.AutoSize = True
        Me.lblR.Location = New System.Drawing.Point(37, 350)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(87, 19)
        Me.lblR.Text = "R"
        '
        'txtR
        '
        Me.txtR.Location = New System.Drawing.Point(147, 348)
        Me.txtR.MaxLength = 30
        Me.txtR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtR.Name = "txtR"
        Me.txtR.Size = New System.Drawing.Size(116, 23)
        Me.txtR.TabIndex = 12
        Me.txtR.Text = "txtR"
        '
        'lblU
        '
        Me.lblU.AutoSize = True
        Me.lblU.Location = New System.Drawing.Point(37, 378)
        Me.lblU.Name = "lblU"
        Me.lblU.Size = New System.Drawing.Size(87, 19)
        Me.lblU.Text = "U"
        '
        'txtU
        '
        Me.txtU.Location = New System.Drawing.Point(147, 376)
        Me.txtU.MaxLength = 30
        Me.txtU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtU.Name = "txtU"
        Me.txtU.Size = New System.Drawing.Size(116, 23)
        Me.txtU.TabIndex = 13
        Me.txtU.Text = "txtU"
        '
        'lblD
        '
        Me.lblD.AutoSize = True
        Me.lblD.Location = New System.Drawing.Point(37, 406)
        Me.lblD.Name = "lblD"
        Me.lblD.Size = New System.Drawing.Size(87, 19)
        Me.lblD.Text = "D"
        '
        'txtD
        '
        Me.txtD.Location = New System.Drawing.Point(147, 404)
        Me.txtD.MaxLength = 30
        Me.txtD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(116, 23)
        Me.txtD.TabIndex = 14
        Me.txtD.Text = "txtD"
        '
        'lblFlagType
        '
        Me.lblFlagType.AutoSize = True
        Me.lblFlagType.Location = New System.Drawing.Point(37, 434)
        Me.lblFlagType.Name = "lblFlagType"
        Me.lblFlagType.Size = New System.Drawing.Size(87, 19)
        Me.lblFlagType.Text = "FlagType"
        '
        'txtFlagType
        '
        Me.txtFlagType.Location = New System.Drawing.Point(147, 432)
        Me.txtFlagType.MaxLength = 30
        Me.txtFlagType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlagType.Name = "txtFlagType"
        Me.txtFlagType.Size = New System.Drawing.Size(116, 23)
        Me.txtFlagType.TabIndex = 15
        Me.txtFlagType.Text = "txtFlagType"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(37, 462)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(87, 19)
        Me.lblStatus.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(147, 460)
        Me.txtStatus.MaxLength = 30
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(116, 23)
        Me.txtStatus.TabIndex = 16
        Me.txtStatus.Text = "txtStatus"
        '
        'lblRoomType
        '
        Me.lblRoomType.AutoSize = True
        Me.lblRoomType.Location = New System.Drawing.Point(37, 490)
        Me.lblRoomType.Name = "lblRoomType"
        Me.lblRoomType.Size = New System.Drawing.Size(87, 19)
        Me.lblRoomType.Text = "RoomType"
        '
        'txtRoomType
        '
        Me.txtRoomType.Location = New System.Drawing.Point(147, 488)
        Me.txtRoomType.MaxLength = 30
        Me.txtRoomType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRoomType.Name = "txtRoomType"
        Me.txtRoomType.Size = New System.Drawing.Size(116, 23)
        Me.txtRoomType.TabIndex = 17
        Me.txtRoomType.Text = "txtRoomType"
        '
        'BFORoomPlanFRM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.cmdCancel
        Me.AcceptButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(600, 561)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.txtRoomNo)
        Me.Controls.Add(Me.lblRoomNo)
        Me.Controls.Add(Me.txtRoomName)
        Me.Controls.Add(Me.lblRoomName)
        Me.Controls.Add(Me.txtHouse)
        Me.Controls.Add(Me.lblHouse)
        Me.Controls.Add(Me.txtSection)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.txtFloorName)
        Me.Controls.Add(Me.lblFloorName)
        Me.Controls.Add(Me.txtFloor)
        Me.Controls.Add(Me.lblFloor)
        Me.Controls.Add(Me.txtX)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.txtL)
        Me.Controls.Add(Me.lblL)
        Me.Controls.Add(Me.txtR)
        Me.Controls.Add(Me.lblR)
        Me.Controls.Add(Me.txtU)
        Me.Controls.Add(Me.lblU)
        Me.Controls.Add(Me.txtD)
        Me.Controls.Add(Me.lblD)
        Me.Controls.Add(Me.txtFlagType)
        Me.Controls.Add(Me.lblFlagType)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtRoomType)
        Me.Controls.Add(Me.lblRoomType)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdPrint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BFORoomPlanFRM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BFORoomPlanFRM"
        Me.ResumeLayout(False)

    End Sub

End Class
