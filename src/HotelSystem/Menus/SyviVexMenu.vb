Imports SyviVex

Partial Class frmMain
    ''' <summary>SyviVex's jobs: the latest exchange rate between two currencies, and the hotel settings of BHM05.INI.</summary>
    Private Sub AddSyviVexMenu()
        AddMenu("Tùy chọn",
            "Tỷ giá...", Sub() ShowTyGia(),
            "Cấu hình khách sạn (BHM05.INI)...", Sub() ShowHotelINI())
    End Sub

    ''' <summary>Two currency lists; the latest rate from the first to the second is shown as they change.</summary>
    Private Sub ShowTyGia()
        Dim frm As New Form With {.Text = "Tỷ giá", .MdiParent = Me, .Size = New Drawing.Size(420, 150)}
        Dim cboFrom As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Drawing.Point(10, 10), .Width = 180}
        Dim cboTo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Drawing.Point(210, 10), .Width = 180}
        Dim lblGiaTri As New Label With {.Location = New Drawing.Point(10, 50), .AutoSize = True}
        frm.Controls.AddRange(New Control() {cboFrom, cboTo, lblGiaTri})
        For Each cbo As ComboBox In {cboFrom, cboTo}
            NewColIndex("DMUC_CHDonViTienTe", True).ShowToComboBox(cbo)
            AddHandler cbo.SelectedIndexChanged, Sub()
                                                     If cboFrom.SelectedItem Is Nothing OrElse cboTo.SelectedItem Is Nothing Then Exit Sub
                                                     Dim rate As BLTheoDoiTyGia = WithDB(New BLTheoDoiTyGia)
                                                     rate.LoadLast(cboFrom.SelectedItem.ID, cboTo.SelectedItem.ID)
                                                     lblGiaTri.Text = "1 " & cboFrom.Text & " = " & Format(rate.GiaTri, "#,##0.###################") & " " & cboTo.Text
                                                 End Sub
        Next
        frm.Show()
    End Sub

    ''' <summary>The settings BLHotelINI reads from BHM05.INI in the program's folder; written back through Save when the window closes.</summary>
    Private Sub ShowHotelINI()
        Dim ini As New BLHotelINI
        If Not ini.Load() Then
            MessageBox.Show("BHM05.INI", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim frm As New Form With {.Text = "Cấu hình khách sạn", .MdiParent = Me, .Size = New Drawing.Size(480, 520)}
        frm.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = ini, .ToolbarVisible = False})
        AddHandler frm.FormClosed, Sub() ini.Save()
        frm.Show()
    End Sub
End Class
