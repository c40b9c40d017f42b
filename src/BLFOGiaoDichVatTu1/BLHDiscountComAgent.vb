Imports System.Data.SqlClient

''' <summary>
''' Discounts given to a company or travel agent: the minibar entry offers a company guest the
''' discount rate of that company's last minibar slip.
''' </summary>
Public Class BLHDiscountComAgent
    ''' <summary>
    ''' The discount rate (%) of the last minibar slip charged to a stay of company nCompanyID, or 0
    ''' when it has none.
    ''' </summary>
    Public Shared Function LoadLastDiscountMiniBar(ByVal DBW As SqlConnection, ByVal nCompanyID As Integer) As Double
        Dim myCommand As New SqlCommand("DATA_FOGiaoDichHangHoaMiniBar_LastDiscount_ByCompany", DBW)
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarCompany", nCompanyID)
        Dim xObj As Object = myCommand.ExecuteScalar
        If xObj IsNot Nothing AndAlso Not IsDBNull(xObj) Then Return CDbl(xObj)
        Return 0
    End Function
End Class
