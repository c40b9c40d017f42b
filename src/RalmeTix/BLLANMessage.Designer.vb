Partial Public Class BLLANMessage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents txtcomputer As System.Windows.Forms.TextBox
    Friend WithEvents txtmessage As System.Windows.Forms.TextBox
    Friend WithEvents CmdSend As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CmdPing As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CmdSendAll As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BLLANMessage))
        Me.CmdSend = New System.Windows.Forms.Button
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtcomputer = New System.Windows.Forms.TextBox
        Me.txtmessage = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmdPing = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.CmdSendAll = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CmdSend
        '
        Me.CmdSend.AccessibleDescription = resources.GetString("CmdSend.AccessibleDescription")
        Me.CmdSend.AccessibleName = resources.GetString("CmdSend.AccessibleName")
        Me.CmdSend.Anchor = CType(resources.GetObject("CmdSend.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CmdSend.BackgroundImage = CType(resources.GetObject("CmdSend.BackgroundImage"), System.Drawing.Image)
        Me.CmdSend.Dock = CType(resources.GetObject("CmdSend.Dock"), System.Windows.Forms.DockStyle)
        Me.CmdSend.Enabled = CType(resources.GetObject("CmdSend.Enabled"), Boolean)
        Me.CmdSend.FlatStyle = CType(resources.GetObject("CmdSend.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CmdSend.Font = CType(resources.GetObject("CmdSend.Font"), System.Drawing.Font)
        Me.CmdSend.Image = CType(resources.GetObject("CmdSend.Image"), System.Drawing.Image)
        Me.CmdSend.ImageAlign = CType(resources.GetObject("CmdSend.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CmdSend.ImageIndex = CType(resources.GetObject("CmdSend.ImageIndex"), Integer)
        Me.CmdSend.ImeMode = CType(resources.GetObject("CmdSend.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CmdSend.Location = CType(resources.GetObject("CmdSend.Location"), System.Drawing.Point)
        Me.CmdSend.Name = "CmdSend"
        Me.CmdSend.RightToLeft = CType(resources.GetObject("CmdSend.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CmdSend.Size = CType(resources.GetObject("CmdSend.Size"), System.Drawing.Size)
        Me.CmdSend.TabIndex = CType(resources.GetObject("CmdSend.TabIndex"), Integer)
        Me.CmdSend.Text = resources.GetString("CmdSend.Text")
        Me.CmdSend.TextAlign = CType(resources.GetObject("CmdSend.TextAlign"), System.Drawing.ContentAlignment)
        Me.CmdSend.Visible = CType(resources.GetObject("CmdSend.Visible"), Boolean)
        '
        'TreeView1
        '
        Me.TreeView1.AccessibleDescription = resources.GetString("TreeView1.AccessibleDescription")
        Me.TreeView1.AccessibleName = resources.GetString("TreeView1.AccessibleName")
        Me.TreeView1.Anchor = CType(resources.GetObject("TreeView1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.BackgroundImage = CType(resources.GetObject("TreeView1.BackgroundImage"), System.Drawing.Image)
        Me.TreeView1.Dock = CType(resources.GetObject("TreeView1.Dock"), System.Windows.Forms.DockStyle)
        Me.TreeView1.Enabled = CType(resources.GetObject("TreeView1.Enabled"), Boolean)
        Me.TreeView1.Font = CType(resources.GetObject("TreeView1.Font"), System.Drawing.Font)
        Me.TreeView1.ImageIndex = CType(resources.GetObject("TreeView1.ImageIndex"), Integer)
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.ImeMode = CType(resources.GetObject("TreeView1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.TreeView1.Indent = CType(resources.GetObject("TreeView1.Indent"), Integer)
        Me.TreeView1.ItemHeight = CType(resources.GetObject("TreeView1.ItemHeight"), Integer)
        Me.TreeView1.Location = CType(resources.GetObject("TreeView1.Location"), System.Drawing.Point)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.RightToLeft = CType(resources.GetObject("TreeView1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.TreeView1.SelectedImageIndex = CType(resources.GetObject("TreeView1.SelectedImageIndex"), Integer)
        Me.TreeView1.Size = CType(resources.GetObject("TreeView1.Size"), System.Drawing.Size)
        Me.TreeView1.TabIndex = CType(resources.GetObject("TreeView1.TabIndex"), Integer)
        Me.TreeView1.Text = resources.GetString("TreeView1.Text")
        Me.TreeView1.Visible = CType(resources.GetObject("TreeView1.Visible"), Boolean)
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = CType(resources.GetObject("ImageList1.ImageSize"), System.Drawing.Size)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'txtcomputer
        '
        Me.txtcomputer.AccessibleDescription = resources.GetString("txtcomputer.AccessibleDescription")
        Me.txtcomputer.AccessibleName = resources.GetString("txtcomputer.AccessibleName")
        Me.txtcomputer.Anchor = CType(resources.GetObject("txtcomputer.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtcomputer.AutoSize = CType(resources.GetObject("txtcomputer.AutoSize"), Boolean)
        Me.txtcomputer.BackgroundImage = CType(resources.GetObject("txtcomputer.BackgroundImage"), System.Drawing.Image)
        Me.txtcomputer.Dock = CType(resources.GetObject("txtcomputer.Dock"), System.Windows.Forms.DockStyle)
        Me.txtcomputer.Enabled = CType(resources.GetObject("txtcomputer.Enabled"), Boolean)
        Me.txtcomputer.Font = CType(resources.GetObject("txtcomputer.Font"), System.Drawing.Font)
        Me.txtcomputer.ImeMode = CType(resources.GetObject("txtcomputer.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtcomputer.Location = CType(resources.GetObject("txtcomputer.Location"), System.Drawing.Point)
        Me.txtcomputer.MaxLength = CType(resources.GetObject("txtcomputer.MaxLength"), Integer)
        Me.txtcomputer.Multiline = CType(resources.GetObject("txtcomputer.Multiline"), Boolean)
        Me.txtcomputer.Name = "txtcomputer"
        Me.txtcomputer.PasswordChar = CType(resources.GetObject("txtcomputer.PasswordChar"), Char)
        Me.txtcomputer.RightToLeft = CType(resources.GetObject("txtcomputer.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtcomputer.ScrollBars = CType(resources.GetObject("txtcomputer.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtcomputer.Size = CType(resources.GetObject("txtcomputer.Size"), System.Drawing.Size)
        Me.txtcomputer.TabIndex = CType(resources.GetObject("txtcomputer.TabIndex"), Integer)
        Me.txtcomputer.Text = resources.GetString("txtcomputer.Text")
        Me.txtcomputer.TextAlign = CType(resources.GetObject("txtcomputer.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtcomputer.Visible = CType(resources.GetObject("txtcomputer.Visible"), Boolean)
        Me.txtcomputer.WordWrap = CType(resources.GetObject("txtcomputer.WordWrap"), Boolean)
        '
        'txtmessage
        '
        Me.txtmessage.AccessibleDescription = resources.GetString("txtmessage.AccessibleDescription")
        Me.txtmessage.AccessibleName = resources.GetString("txtmessage.AccessibleName")
        Me.txtmessage.Anchor = CType(resources.GetObject("txtmessage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtmessage.AutoSize = CType(resources.GetObject("txtmessage.AutoSize"), Boolean)
        Me.txtmessage.BackgroundImage = CType(resources.GetObject("txtmessage.BackgroundImage"), System.Drawing.Image)
        Me.txtmessage.Dock = CType(resources.GetObject("txtmessage.Dock"), System.Windows.Forms.DockStyle)
        Me.txtmessage.Enabled = CType(resources.GetObject("txtmessage.Enabled"), Boolean)
        Me.txtmessage.Font = CType(resources.GetObject("txtmessage.Font"), System.Drawing.Font)
        Me.txtmessage.ImeMode = CType(resources.GetObject("txtmessage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtmessage.Location = CType(resources.GetObject("txtmessage.Location"), System.Drawing.Point)
        Me.txtmessage.MaxLength = CType(resources.GetObject("txtmessage.MaxLength"), Integer)
        Me.txtmessage.Multiline = CType(resources.GetObject("txtmessage.Multiline"), Boolean)
        Me.txtmessage.Name = "txtmessage"
        Me.txtmessage.PasswordChar = CType(resources.GetObject("txtmessage.PasswordChar"), Char)
        Me.txtmessage.RightToLeft = CType(resources.GetObject("txtmessage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtmessage.ScrollBars = CType(resources.GetObject("txtmessage.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtmessage.Size = CType(resources.GetObject("txtmessage.Size"), System.Drawing.Size)
        Me.txtmessage.TabIndex = CType(resources.GetObject("txtmessage.TabIndex"), Integer)
        Me.txtmessage.Text = resources.GetString("txtmessage.Text")
        Me.txtmessage.TextAlign = CType(resources.GetObject("txtmessage.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtmessage.Visible = CType(resources.GetObject("txtmessage.Visible"), Boolean)
        Me.txtmessage.WordWrap = CType(resources.GetObject("txtmessage.WordWrap"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'CmdPing
        '
        Me.CmdPing.AccessibleDescription = resources.GetString("CmdPing.AccessibleDescription")
        Me.CmdPing.AccessibleName = resources.GetString("CmdPing.AccessibleName")
        Me.CmdPing.Anchor = CType(resources.GetObject("CmdPing.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CmdPing.BackgroundImage = CType(resources.GetObject("CmdPing.BackgroundImage"), System.Drawing.Image)
        Me.CmdPing.Dock = CType(resources.GetObject("CmdPing.Dock"), System.Windows.Forms.DockStyle)
        Me.CmdPing.Enabled = CType(resources.GetObject("CmdPing.Enabled"), Boolean)
        Me.CmdPing.FlatStyle = CType(resources.GetObject("CmdPing.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CmdPing.Font = CType(resources.GetObject("CmdPing.Font"), System.Drawing.Font)
        Me.CmdPing.Image = CType(resources.GetObject("CmdPing.Image"), System.Drawing.Image)
        Me.CmdPing.ImageAlign = CType(resources.GetObject("CmdPing.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CmdPing.ImageIndex = CType(resources.GetObject("CmdPing.ImageIndex"), Integer)
        Me.CmdPing.ImeMode = CType(resources.GetObject("CmdPing.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CmdPing.Location = CType(resources.GetObject("CmdPing.Location"), System.Drawing.Point)
        Me.CmdPing.Name = "CmdPing"
        Me.CmdPing.RightToLeft = CType(resources.GetObject("CmdPing.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CmdPing.Size = CType(resources.GetObject("CmdPing.Size"), System.Drawing.Size)
        Me.CmdPing.TabIndex = CType(resources.GetObject("CmdPing.TabIndex"), Integer)
        Me.CmdPing.Text = resources.GetString("CmdPing.Text")
        Me.CmdPing.TextAlign = CType(resources.GetObject("CmdPing.TextAlign"), System.Drawing.ContentAlignment)
        Me.CmdPing.Visible = CType(resources.GetObject("CmdPing.Visible"), Boolean)
        '
        'TextBox1
        '
        Me.TextBox1.AccessibleDescription = resources.GetString("TextBox1.AccessibleDescription")
        Me.TextBox1.AccessibleName = resources.GetString("TextBox1.AccessibleName")
        Me.TextBox1.Anchor = CType(resources.GetObject("TextBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.AutoSize = CType(resources.GetObject("TextBox1.AutoSize"), Boolean)
        Me.TextBox1.BackgroundImage = CType(resources.GetObject("TextBox1.BackgroundImage"), System.Drawing.Image)
        Me.TextBox1.Dock = CType(resources.GetObject("TextBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.TextBox1.Enabled = CType(resources.GetObject("TextBox1.Enabled"), Boolean)
        Me.TextBox1.Font = CType(resources.GetObject("TextBox1.Font"), System.Drawing.Font)
        Me.TextBox1.ImeMode = CType(resources.GetObject("TextBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.TextBox1.Location = CType(resources.GetObject("TextBox1.Location"), System.Drawing.Point)
        Me.TextBox1.MaxLength = CType(resources.GetObject("TextBox1.MaxLength"), Integer)
        Me.TextBox1.Multiline = CType(resources.GetObject("TextBox1.Multiline"), Boolean)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.PasswordChar = CType(resources.GetObject("TextBox1.PasswordChar"), Char)
        Me.TextBox1.RightToLeft = CType(resources.GetObject("TextBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.TextBox1.ScrollBars = CType(resources.GetObject("TextBox1.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.TextBox1.Size = CType(resources.GetObject("TextBox1.Size"), System.Drawing.Size)
        Me.TextBox1.TabIndex = CType(resources.GetObject("TextBox1.TabIndex"), Integer)
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        Me.TextBox1.TextAlign = CType(resources.GetObject("TextBox1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.TextBox1.Visible = CType(resources.GetObject("TextBox1.Visible"), Boolean)
        Me.TextBox1.WordWrap = CType(resources.GetObject("TextBox1.WordWrap"), Boolean)
        '
        'CmdSendAll
        '
        Me.CmdSendAll.AccessibleDescription = resources.GetString("CmdSendAll.AccessibleDescription")
        Me.CmdSendAll.AccessibleName = resources.GetString("CmdSendAll.AccessibleName")
        Me.CmdSendAll.Anchor = CType(resources.GetObject("CmdSendAll.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CmdSendAll.BackgroundImage = CType(resources.GetObject("CmdSendAll.BackgroundImage"), System.Drawing.Image)
        Me.CmdSendAll.Dock = CType(resources.GetObject("CmdSendAll.Dock"), System.Windows.Forms.DockStyle)
        Me.CmdSendAll.Enabled = CType(resources.GetObject("CmdSendAll.Enabled"), Boolean)
        Me.CmdSendAll.FlatStyle = CType(resources.GetObject("CmdSendAll.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CmdSendAll.Font = CType(resources.GetObject("CmdSendAll.Font"), System.Drawing.Font)
        Me.CmdSendAll.Image = CType(resources.GetObject("CmdSendAll.Image"), System.Drawing.Image)
        Me.CmdSendAll.ImageAlign = CType(resources.GetObject("CmdSendAll.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CmdSendAll.ImageIndex = CType(resources.GetObject("CmdSendAll.ImageIndex"), Integer)
        Me.CmdSendAll.ImeMode = CType(resources.GetObject("CmdSendAll.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CmdSendAll.Location = CType(resources.GetObject("CmdSendAll.Location"), System.Drawing.Point)
        Me.CmdSendAll.Name = "CmdSendAll"
        Me.CmdSendAll.RightToLeft = CType(resources.GetObject("CmdSendAll.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CmdSendAll.Size = CType(resources.GetObject("CmdSendAll.Size"), System.Drawing.Size)
        Me.CmdSendAll.TabIndex = CType(resources.GetObject("CmdSendAll.TabIndex"), Integer)
        Me.CmdSendAll.Text = resources.GetString("CmdSendAll.Text")
        Me.CmdSendAll.TextAlign = CType(resources.GetObject("CmdSendAll.TextAlign"), System.Drawing.ContentAlignment)
        Me.CmdSendAll.Visible = CType(resources.GetObject("CmdSendAll.Visible"), Boolean)
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = CType(resources.GetObject("Label2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label2.ImageIndex = CType(resources.GetObject("Label2.ImageIndex"), Integer)
        Me.Label2.ImeMode = CType(resources.GetObject("Label2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.Point)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = CType(resources.GetObject("Label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.Size)
        Me.Label2.TabIndex = CType(resources.GetObject("Label2.TabIndex"), Integer)
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = CType(resources.GetObject("Label2.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label2.Visible = CType(resources.GetObject("Label2.Visible"), Boolean)
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = resources.GetString("Label4.AccessibleDescription")
        Me.Label4.AccessibleName = resources.GetString("Label4.AccessibleName")
        Me.Label4.Anchor = CType(resources.GetObject("Label4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = CType(resources.GetObject("Label4.AutoSize"), Boolean)
        Me.Label4.Dock = CType(resources.GetObject("Label4.Dock"), System.Windows.Forms.DockStyle)
        Me.Label4.Enabled = CType(resources.GetObject("Label4.Enabled"), Boolean)
        Me.Label4.Font = CType(resources.GetObject("Label4.Font"), System.Drawing.Font)
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = CType(resources.GetObject("Label4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label4.ImageIndex = CType(resources.GetObject("Label4.ImageIndex"), Integer)
        Me.Label4.ImeMode = CType(resources.GetObject("Label4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.Point)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = CType(resources.GetObject("Label4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.Size)
        Me.Label4.TabIndex = CType(resources.GetObject("Label4.TabIndex"), Integer)
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = CType(resources.GetObject("Label4.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label4.Visible = CType(resources.GetObject("Label4.Visible"), Boolean)
        '
        'cmdClose
        '
        Me.cmdClose.AccessibleDescription = resources.GetString("cmdClose.AccessibleDescription")
        Me.cmdClose.AccessibleName = resources.GetString("cmdClose.AccessibleName")
        Me.cmdClose.Anchor = CType(resources.GetObject("cmdClose.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackgroundImage = CType(resources.GetObject("cmdClose.BackgroundImage"), System.Drawing.Image)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Dock = CType(resources.GetObject("cmdClose.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdClose.Enabled = CType(resources.GetObject("cmdClose.Enabled"), Boolean)
        Me.cmdClose.FlatStyle = CType(resources.GetObject("cmdClose.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdClose.Font = CType(resources.GetObject("cmdClose.Font"), System.Drawing.Font)
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = CType(resources.GetObject("cmdClose.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdClose.ImageIndex = CType(resources.GetObject("cmdClose.ImageIndex"), Integer)
        Me.cmdClose.ImeMode = CType(resources.GetObject("cmdClose.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdClose.Location = CType(resources.GetObject("cmdClose.Location"), System.Drawing.Point)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = CType(resources.GetObject("cmdClose.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdClose.Size = CType(resources.GetObject("cmdClose.Size"), System.Drawing.Size)
        Me.cmdClose.TabIndex = CType(resources.GetObject("cmdClose.TabIndex"), Integer)
        Me.cmdClose.Text = resources.GetString("cmdClose.Text")
        Me.cmdClose.TextAlign = CType(resources.GetObject("cmdClose.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdClose.Visible = CType(resources.GetObject("cmdClose.Visible"), Boolean)
        '
        'cmdXoa
        '
        Me.cmdXoa.AccessibleDescription = resources.GetString("cmdXoa.AccessibleDescription")
        Me.cmdXoa.AccessibleName = resources.GetString("cmdXoa.AccessibleName")
        Me.cmdXoa.Anchor = CType(resources.GetObject("cmdXoa.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdXoa.BackgroundImage = CType(resources.GetObject("cmdXoa.BackgroundImage"), System.Drawing.Image)
        Me.cmdXoa.Dock = CType(resources.GetObject("cmdXoa.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdXoa.Enabled = CType(resources.GetObject("cmdXoa.Enabled"), Boolean)
        Me.cmdXoa.FlatStyle = CType(resources.GetObject("cmdXoa.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdXoa.Font = CType(resources.GetObject("cmdXoa.Font"), System.Drawing.Font)
        Me.cmdXoa.Image = CType(resources.GetObject("cmdXoa.Image"), System.Drawing.Image)
        Me.cmdXoa.ImageAlign = CType(resources.GetObject("cmdXoa.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdXoa.ImageIndex = CType(resources.GetObject("cmdXoa.ImageIndex"), Integer)
        Me.cmdXoa.ImeMode = CType(resources.GetObject("cmdXoa.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdXoa.Location = CType(resources.GetObject("cmdXoa.Location"), System.Drawing.Point)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.RightToLeft = CType(resources.GetObject("cmdXoa.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdXoa.Size = CType(resources.GetObject("cmdXoa.Size"), System.Drawing.Size)
        Me.cmdXoa.TabIndex = CType(resources.GetObject("cmdXoa.TabIndex"), Integer)
        Me.cmdXoa.Text = resources.GetString("cmdXoa.Text")
        Me.cmdXoa.TextAlign = CType(resources.GetObject("cmdXoa.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdXoa.Visible = CType(resources.GetObject("cmdXoa.Visible"), Boolean)
        '
        'BLLANMessage
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdXoa)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtmessage)
        Me.Controls.Add(Me.txtcomputer)
        Me.Controls.Add(Me.CmdSendAll)
        Me.Controls.Add(Me.CmdPing)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.CmdSend)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "BLLANMessage"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
