''' <summary>The MELREMEX materials, read from the view MELREMEX_VIEW_DM_NVL of the hotel database.</summary>
Public Class MELREMEX_VIEW_DM_NVL_COLL
    Inherits BLColBase(Of MELREMEX_VIEW_DM_NVL)
    Public Sub New()
        TableName = "MELREMEX_VIEW_DM_NVL"
    End Sub
    ''' <summary>Appends every material of TableName &amp; "_Load_All", columns as its _Load.</summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim mRows = ReadRows(TableName & "_Load_All")
        If mRows Is Nothing Then Return False
        For Each mRow In mRows
            Dim mObj = Prepare(New MELREMEX_VIEW_DM_NVL(TableName))
            mObj.ID = Value(mRow, 0, 0)
            mObj.madvcs = Value(mRow, 1, "")
            mObj.cach_tinh_gia = Value(mRow, 2, 0)
            mObj.ma_vt = Value(mRow, 3, "")
            mObj.ten_vt = Value(mRow, 4, "")
            mObj.dvt = Value(mRow, 5, "")
            mObj.tk_vt = Value(mRow, 6, "")
            mObj.tk_gv = Value(mRow, 7, "")
            mObj.tk_dt = Value(mRow, 8, "")
            mObj.tk_tl = Value(mRow, 9, "")
            mObj.tk_spdd = Value(mRow, 10, "")
            mObj.In_Lookup = Value(mRow, 11, False)
            If mRow.Length > 12 Then mObj.GUID = Value(mRow, 12, Guid.Empty)
            Add(mObj)
        Next
        Return True
    End Function
    ''' <summary>Each item shows by its ToString, the material's name.</summary>
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        cbShow.Items.Clear()
        For Each mObj In mCol
            cbShow.Items.Add(mObj)
        Next
        Return True
    End Function
    ''' <summary>The material with that code, whatever its case and spaces, or Nothing.</summary>
    Public Function FindByMa_vt(ByVal sMa As String) As MELREMEX_VIEW_DM_NVL
        Return mCol.Find(Function(x) String.Equals(x.ma_vt.Trim, sMa.Trim, StringComparison.OrdinalIgnoreCase))
    End Function
End Class
