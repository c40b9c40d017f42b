Imports FentaNor

''' <summary>
''' The rights of one user or group. LoadByParent reads TableName_Load_ByParent: ID, Parent,
''' Quyen, then the right's Parent, Ma, Ten, GhiChu from BS_DMUC_Quyen.
''' </summary>
Public Class BSColPhanQuyenNguoiDung
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Holds BSPhanQuyenNguoiDung items. LoadByParent clears and refills it, while Add and Remove
    ''' change it between loads.
    ''' </summary>
    Private mCol As New ArrayList

    Public Sub New()
        MyBase.New()
        TableName = "BS_DMUC_QuyenNguoiDung"
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator()
    End Function

    Public Sub Add(ByRef o As BSPhanQuyenNguoiDung)
        mCol.Add(o)
    End Sub

    Public Sub Remove(ByRef o As BSPhanQuyenNguoiDung)
        ' ArrayList.Remove takes out only the first matching item and does nothing when the item
        ' is absent.
        mCol.Remove(o)
    End Sub

    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return mCol.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BSPhanQuyenNguoiDung
        Get
            ' nPos counts from 0. A position outside 0 to Count - 1 makes ArrayList throw
            ' ArgumentOutOfRangeException.
            Return mCol(nPos)
        End Get
    End Property

    Public Function LoadByParent(ByVal nParent As Integer) As Boolean
        Dim dr As SqlDataReader
        Try
            ' Cleared before the query, so a failed load leaves the list empty or holding only the
            ' rows read before the error.
            mCol.Clear()
            Dim cmd As New SqlCommand(TableName & "_Load_ByParent", DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            ' nParent is the user's or group's ID. TableName decides which table the procedure is
            ' for, and callers set it before calling.
            cmd.Parameters.AddWithValue("@mvarParent", nParent)
            dr = cmd.ExecuteReader()
            While dr.Read()
                Dim o As New BSPhanQuyenNguoiDung(TableName)
                o.DBWork = DBWork
                o.DataIOMethod = DataIOMethod
                ' The first three columns are read without NULL tests, so a NULL there ends the
                ' load through the Catch and returns False.
                o.ID = dr.GetValue(0)
                o.Parent.ID = dr.GetValue(1)
                o.Quyen.ID = dr.GetValue(2)
                ' Columns 3 to 6 describe the right itself, so the item can be shown without
                ' loading the right separately.
                o.Quyen.Parent = IIf(dr.IsDBNull(3), 0, dr.GetValue(3))
                o.Quyen.Ma = IIf(dr.IsDBNull(4), "", dr.GetValue(4))
                o.Quyen.Ten = IIf(dr.IsDBNull(5), "", dr.GetValue(5))
                o.Quyen.GhiChu = IIf(dr.IsDBNull(6), "", dr.GetValue(6))
                mCol.Add(o)
            End While
            dr.Close()
            LoadByParent = True
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function ShowToListViewQuyen(ByRef Lv As ListView, ByVal bAddNew As Boolean) As Boolean
        If bAddNew Then
            ' The add-new row is placed above the rights when requested. Its tag string sets it
            ' apart from the rights rows added below.
            Dim it As ListViewItem = Lv.Items.Add("<Thêm mới>..")
            it.Tag = "BNH_ADD_NEW"
        End If
        For Each o As BSPhanQuyenNguoiDung In mCol
            ' The list view is not cleared here, so calling this twice without clearing it shows
            ' each right twice.
            o.ShowToListViewQuyen(Lv)
        Next
        Return True
    End Function
End Class
