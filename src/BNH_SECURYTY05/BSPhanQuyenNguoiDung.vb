Imports FentaNor

''' <summary>
''' One right (Quyen, a row of BS_DMUC_Quyen) granted to a user, or to a group when TableName is
''' BS_DMUC_QuyenNhom; Parent.ID is then the group's ID.
''' </summary>
Public Class BSPhanQuyenNguoiDung
    Inherits ZENLETECBaseDataClass

    Public Enum TypeStatusControls
        Normal = 0
    End Enum

    Private mvarID As Integer
    Private mvarParent As BSNguoiDung
    Private mvarQuyen As BLMaTenParent

    Public Sub New()
        MyBase.New()
        mvarParent = New BSNguoiDung
        mvarQuyen = New BLMaTenParent("BS_DMUC_Quyen")
        TableName = "BS_DMUC_QuyenNguoiDung"
        Title = "Phân quyền"
    End Sub

    Public Sub New(ByVal Table As String)
        Me.New()
        TableName = Table
    End Sub

    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property Parent() As BSNguoiDung
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarParent = Value
        End Set
    End Property

    Public Property Quyen() As BLMaTenParent
        Get
            Quyen = mvarQuyen
        End Get
        Set(ByVal Value As BLMaTenParent)
            mvarQuyen = Value
        End Set
    End Property

    ''' <summary>
    ''' Inserts (ID 0, the new ID comes back in @mvarID) or updates the row: Parent, Quyen.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim cmd As New SqlCommand
        If mvarID = 0 Then
            cmd.CommandText = TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmd.CommandText = TableName & "_Update"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        cmd.Connection = DBWork
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent.ID)
        cmd.Parameters.AddWithValue("@mvarQuyen", mvarQuyen.ID)
        Try
            cmd.ExecuteNonQuery()
            If mvarID = 0 Then mvarID = cmd.Parameters("@mvarID").Value
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete() As Boolean
        If mvarID = 0 Then Return True
        Dim cmd As New SqlCommand(TableName & "_Delete", DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmd.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends a row with the right's Ma and Ten; its Tag is this object.
    ''' </summary>
    Public Function ShowToListViewQuyen(ByRef Lv As ListView) As Boolean
        Dim it As ListViewItem = Lv.Items.Add(mvarQuyen.Ma)
        it.SubItems.Add(mvarQuyen.Ten)
        it.Tag = Me
        Return True
    End Function
End Class
