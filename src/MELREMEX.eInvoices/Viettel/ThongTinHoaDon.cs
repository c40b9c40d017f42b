/*
 * Plain data classes whose public field names become the JSON keys when ViettelAPIHelper
 * serializes requests to, and deserializes replies from, the Viettel invoice API with Newtonsoft
 * default settings. ThongTinHoaDon gathers the header, buyer, seller, payment, line and total
 * blocks into one create-or-adjust request, and the Request/Response pairs serve cancellation and
 * file download. Reply classes are built from whatever JSON comes back, so any key that is absent
 * leaves its field null or zero.
 */
using System.Collections.Generic;

namespace MELREMEX.eInvoices
{
    /// <summary>
    /// Hóa đơn gửi Viettel (lập mới, điều chỉnh)
    /// </summary>
    public class ThongTinHoaDon
    {
        public Generalinvoiceinfo generalInvoiceInfo;
        public Buyerinfo buyerInfo;
        public Sellerinfo sellerInfo;
        public Payment[] payments;
        /// <summary>
        /// Starts as an empty list so lines can be added straight away; the other blocks start
        /// null, and Newtonsoft writes those as JSON null unless the caller fills them.
        /// </summary>
        public List<Iteminfo> itemInfo = new List<Iteminfo>();
        public Summarizeinfo summarizeInfo;
    }

    public class Generalinvoiceinfo
    {
        public string transactionUuid;
        public string templateCode;
        public string invoiceType;
        public string invoiceSeries;
        public string currencyCode;
        public string invoiceNo;
        public string paymentType;
        public string paymentTypeName;
        public string buyerIdNo;
        public string buyerIdType;
        public string invoiceNote;
        public string originalInvoiceId;
        public string additionalReferenceDesc;
        /// <summary>
        /// ngày lập hóa đơn, mili giây từ 1/1/1970
        /// </summary>
        public long invoiceIssuedDate;
        /// <summary>
        /// Value types are never left out: an unset date goes out as 0 rather than being dropped.
        /// </summary>
        public long originalInvoiceIssueDate;
        public long additionalReferenceDate;
        /// <summary>
        /// Without a StringEnumConverter, Newtonsoft writes these enums as their numeric values, so
        /// the enum numbers must match the codes the API expects.
        /// </summary>
        public enumTrangThaiDieuChinhHoaDon adjustmentType;
        public enumLoaiDieuChinhHoaDon adjustmentInvoiceType;
        /// <summary>
        /// Unset flags are still sent, as false.
        /// </summary>
        public bool paymentStatus;
        public bool cusGetInvoiceRight;
    }

    public class Buyerinfo
    {
        public string buyerName;
        public string buyerLegalName;
        public string buyerTaxCode;
        public string buyerAddressLine;
        public string buyerIdType;
        public string buyerIdNo;
    }

    public class Sellerinfo
    {
        public string sellerLegalName;
        public string sellerTaxCode;
        public string sellerAddressLine;
    }

    public class Payment
    {
        public string paymentMethodName;
    }

    public class Iteminfo
    {
        public int lineNumber;
        public string itemCode;
        public string itemName;
        public string unitName;
        public double quantity;
        public double unitPrice;
        public double itemTotalAmountWithoutTax;
        public double taxPercentage;
        public double taxAmount;
        public double adjustmentTaxAmount;
        public bool isIncreaseItem;
    }

    public class Summarizeinfo
    {
        public double sumOfTotalLineAmountWithoutTax;
        public double totalAmountWithoutTax;
        public double totalTaxAmount;
        public double totalAmountWithTax;
        public double taxPercentage;
    }

    /// <summary>
    /// Kết quả lập hóa đơn: errorCode rỗng là thành công
    /// </summary>
    public class Response
    {
        /// <summary>
        /// Request returns null when the call itself fails, so callers must check the whole
        /// Response for null before reading errorCode.
        /// </summary>
        public string errorCode;
        public string description;
        /// <summary>
        /// Stays null when the reply JSON carries no result object, which is typical when the call
        /// fails.
        /// </summary>
        public ResponseResult result;
    }

    public class ResponseResult
    {
        public string invoiceNo;
        public string reservationCode;
        public string transactionID;
    }

    /// <summary>
    /// Yêu cầu hủy hóa đơn; ngày dạng yyyyMMddHHmmss
    /// </summary>
    public class RequestHuyHoaDon
    {
        public string supplierTaxCode;
        public string invoiceNo;
        public string strIssueDate;
        public string additionalReferenceDesc;
        public string additionalReferenceDate;
    }

    public class ResponseHuyHoaDon
    {
        public string errorCode;
        public string description;
    }

    /// <summary>
    /// Yêu cầu lấy file hóa đơn; ngày dạng yyyyMMddHHmmss
    /// </summary>
    public class RequestInvoiceFile
    {
        public string supplierTaxCode;
        public string invoiceNo;
        public string strIssueDate;
        public string pattern;
    }

    public class ResponseInvoiceFile
    {
        public string errorCode;
        public string description;
        /// <summary>
        /// Newtonsoft reads a base64 JSON string into this byte array; it stays null when the reply
        /// has no file.
        /// </summary>
        public byte[] fileToBytes;
    }
}
