' Dialog that reads one record's fields from its text boxes, builds a BLCoQuan from them and saves
' it through the data path set on the attached BLColCoQuan. The caller must set Col and InputData
' before showing the form. When InputData is True, each OK saves the record, adds it to the
' collection and clears the fields so the dialog stays open for another entry, while cmdNone
' closes it with OK. When False, OK just closes with an OK result and cmdNone is hidden.
Option Explicit On

Imports System.Data
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms

Friend Class frmCoQuan
    Inherits System.Windows.Forms.Form

    Private mvarCol As BLColCoQuan
    ''' <summary>
    ''' Selects entry mode: True keeps the dialog open for repeated saves, False makes OK only close
    ''' it.
    ''' </summary>
    Private mvarInputData As Boolean

    Private Function CheckValid() As Boolean
        Dim bResult As Boolean = True

        Return bResult
    End Function

    Public Property Col() As BLColCoQuan
        Get
            Col = mvarCol
        End Get

        Set(ByVal Value As BLColCoQuan)
            mvarCol = Value
        End Set
    End Property

    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get

        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim oCoQuan As BLCoQuan
        Dim bCheckValid As Boolean

        bCheckValid = CheckValid()
        If bCheckValid Then
            If mvarInputData Then
                oCoQuan = New BLCoQuan
                ' Fields are copied from this form's controls before TakeObject runs and before
                ' the table name and connection are taken from the collection.
                oCoQuan.SetControlToObject(Me)
                oCoQuan.TakeObject()
                oCoQuan.TableName = mvarCol.TableName

                ' The connection handed over depends on the collection's IO method, and Access
                ' query mode passes True to Save; the Add below runs whichever method is set.
                If mvarCol.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    oCoQuan.ACCWork = mvarCol.ACCWork

                    oCoQuan.Save(True)
                ElseIf mvarCol.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    oCoQuan.DBWork = mvarCol.DBWork

                    oCoQuan.Save()
                ElseIf mvarCol.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccess Then
                End If

                mvarCol.Add(oCoQuan)
                oCoQuan.ResetControls(Me)

                ' Both buttons stay disabled until the user types again; the TextChanged handler
                ' then re-enables only OK.
                cmdOk.Enabled = False
                cmdCancel.Enabled = False
                txtMa.Select()

                oCoQuan = Nothing
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmCoQuan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False

        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' OK must take Cancel's old spot before Cancel moves into the hidden None button's
            ' place; in the reverse order both would end up at None's location.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    Private Sub txtMa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged, txtTen.TextChanged, txtDiaChiText.TextChanged, txtGiamDoc.TextChanged, txtDienThoai.TextChanged, txtFax.TextChanged, txtTaiKhoan.TextChanged, txtMaSoThue.TextChanged, txtKeToanTruong.TextChanged, txtNguoiGiaoDich.TextChanged, txtWebSite.TextChanged, txtEmail.TextChanged, txtGhiChu.TextChanged
        ' One handler serves every text box, but only txtTen decides, so a name of "  " trims to
        ' empty and keeps OK disabled.
        cmdOk.Enabled = (txtTen.Text.ToString().Trim() <> "")
    End Sub

End Class
