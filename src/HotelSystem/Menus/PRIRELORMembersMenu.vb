Imports PRIRELORMembers

Partial Class frmMain
    ''' <summary>PRIRELORMembers's jobs: member types, and loyalty members with their type and photo.</summary>
    Private Sub AddPRIRELORMembersMenu()
        ' AddMenu reads its extra arguments as caption and action pairs, so the captions and
        ' lambdas must stay in alternating order. The first item edits the member-type catalogue
        ' table through NewColMaTenParent with "Mã" and "Tên" as the column captions. The second
        ' item opens the member window.
        AddMenu("Hội viên",
            "Loại hội viên...", Sub() NewColMaTenParent("DMUC_CHMemberType", False).InputData("Loại hội viên", "Mã", "Tên"),
            "Hội viên...", Sub() ShowMembers())
    End Sub

    ''' <summary>The member list (DATA_FOMember_Coll); the chosen member's fields, type and photo are edited, then saved or deleted.</summary>
    Private Sub ShowMembers()
        Dim frm As New Form With {.Text = "Hội viên", .MdiParent = Me, .Size = New Drawing.Size(580, 400)}
        Dim cboMember As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Drawing.Point(110, 10), .Width = 300}
        Dim cboType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Drawing.Point(110, 40), .Width = 300}
        Dim pic As New PictureBox With {.Location = New Drawing.Point(430, 10), .Size = New Drawing.Size(120, 150), .SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
        frm.Controls.AddRange(New Control() {New Label With {.Text = "Hội viên", .Location = New Drawing.Point(10, 13)}, cboMember,
                                            New Label With {.Text = "Loại", .Location = New Drawing.Point(10, 43)}, cboType, pic})
        ' The type list is filled before any member is shown, so that showMember can find the
        ' member's type among these items.
        NewColMaTenParent("DMUC_CHMemberType").ShowToComboBox(cboType)
        ' Each name is used twice: as a label caption, and as a property of DATA_FOMember_Cls that
        ' CallByName reads and writes at run time. So boxes(i) always pairs with fields(i), and a
        ' name with no matching property fails only when used.
        Dim fields As String() = {"Code", "Name", "FullName", "Passport", "Address", "Mobile", "Email", "Notes"}
        Dim boxes As New List(Of TextBox)
        For i As Integer = 0 To fields.Length - 1
            ' Rows are 28 pixels apart. For example, i = 2 ("FullName") puts its label at y 129
            ' and its box at y 126.
            frm.Controls.Add(New Label With {.Text = fields(i), .Location = New Drawing.Point(10, 73 + i * 28)})
            boxes.Add(New TextBox With {.Location = New Drawing.Point(110, 70 + i * 28), .Width = 300})
            frm.Controls.Add(boxes(i))
        Next
        ' The closures share the member being edited. "Mới", "Ảnh...", "Lưu" and "Xóa" all act on
        ' it, and showMember replaces it.
        Dim current As DATA_FOMember_Cls = Nothing
        Dim showMember = Sub(m As DATA_FOMember_Cls)
                             current = m
                             For i As Integer = 0 To fields.Length - 1
                                 boxes(i).Text = CallByName(m, fields(i), CallType.Get)
                             Next
                             ' The selection is cleared first, so a member whose type ID matches
                             ' no item shows no type instead of the previous member's. The
                             ' comparison on the next lines is late-bound, and the last matching
                             ' item wins.
                             cboType.SelectedIndex = -1
                             For i As Integer = 0 To cboType.Items.Count - 1
                                 If cboType.Items(i).ID = m.MemberType.ID Then cboType.SelectedIndex = i
                             Next
                             pic.Image = m.Avatar
                         End Sub
        ' A new member is wired to the hotel database through WithDB. It is what both "Mới" and
        ' every reload leave in the editor.
        Dim newMember = Function() WithDB(New DATA_FOMember_Cls)
        Dim fill = Sub()
                       ' The list is reloaded from the database after each successful save or
                       ' delete, and the editor is reset to a blank member.
                       Dim col As DATA_FOMember_Coll = WithDB(New DATA_FOMember_Coll)
                       col.LoadAll()
                       col.ShowToComboBox(cboMember)
                       showMember(newMember())
                   End Sub
        ' The check skips the moments when the list has no selection, such as while it is being
        ' refilled.
        AddHandler cboMember.SelectedIndexChanged, Sub() If cboMember.SelectedItem IsNot Nothing Then showMember(cboMember.SelectedItem)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
        Dim addButton = Sub(Text As String, Click As Action)
                            Dim b As New Button With {.Text = Text}
                            AddHandler b.Click, Sub() Click()
                            buttons.Controls.Add(b)
                        End Sub
        addButton("Mới", Sub() showMember(newMember()))
        addButton("Ảnh...", Sub()
                                Dim dlg As New OpenFileDialog With {.Filter = "Ảnh|*.jpg;*.jpeg;*.png;*.bmp"}
                                If dlg.ShowDialog(frm) <> DialogResult.OK Then Exit Sub
                                current.Avatar = Drawing.Image.FromFile(dlg.FileName)
                                pic.Image = current.Avatar
                            End Sub)
        addButton("Lưu", Sub()
                             For i As Integer = 0 To fields.Length - 1
                                 ' Every box is written back by property name. The text is
                                 ' converted by late binding to whatever type the property has.
                                 CallByName(current, fields(i), CallType.Let, boxes(i).Text)
                             Next
                             ' With no type chosen, the member keeps the type ID it already had.
                             If cboType.SelectedItem IsNot Nothing Then current.MemberType.ID = cboType.SelectedItem.ID
                             current.NguoiDung = NguoiDung
                             If current.Save() Then fill()
                         End Sub)
        ' AndAlso keeps Delete from running for a member whose ID is 0, which is how a member not
        ' yet stored is treated.
        addButton("Xóa", Sub() If current.ID <> 0 AndAlso current.Delete() Then fill())
        frm.Controls.Add(buttons)
        fill()
        frm.Show()
    End Sub
End Class
