namespace MELREMEX.eInvoices
{
    public enum enumTrangThaiDieuChinhHoaDon
    {
        /// <summary>
        /// hoa don goc
        /// </summary>
        HoaDonGoc = 1,
        /// <summary>
        /// hoa don thay the
        /// </summary>
        HoaDonThayThe = 3,
        /// <summary>
        /// hoa don dieu chinh
        /// </summary>
        HoaDonDieuCHinh = 5,
        HoaDonDieuChinhTang = HoaDonDieuCHinh
    }
    /// <summary>
    /// Lọai điều chỉnh hóa đơn
    /// </summary>
    public enum enumLoaiDieuChinhHoaDon
    {
        /// <summary>
        /// điều chỉnh tiền
        /// </summary>
        DieuChinhTien = 1,
        /// <summary>
        /// điều chỉnh thông tin hóa đơn
        /// </summary>
        DieuChinhThongTin = 2,
        DieuChinhTienHoaDon = DieuChinhTien,
        DieuChinhThongTinDienGiaiHoaDon = DieuChinhThongTin
    }
    /// <summary>
    /// Lọai file hóa đơn
    /// </summary>
    public enum enumLoaiFileHoaDon
    {
        pdf =0,
        zip =1,
        xml =2
    }

    public enum GetPostMethod
    {
        GET = 0,
        POST = 1
    }
}

namespace MELREMEX
{
    /// <summary>
    /// Nhà cung cấp dịch vụ hóa đơn điện tử (common%TVANProvider)
    /// </summary>
    public enum enumTVANProvider
    {
        VNPT = 0,
        Viettel = 1,
        ThaiSon = 2,
        SoftDreams = 3,
        NextSoft = 4
    }
}
