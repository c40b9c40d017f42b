/*
 * XmlSerializer-shaped data for one invoice: the Invoices root element wraps one InvoicesInv,
 * which pairs a key with one InvoicesInvInvoice of customer, stay, line-item and total fields.
 * Each public field becomes a child element of the same name.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace MELREMEX.eInvoices
{
    /// <summary>
    /// Dữ liệu XML hóa đơn gửi VNPT (xmlInvData của ImportAndPublishInv)
    /// </summary>
    [XmlRoot("Invoices")]
    public class Invoices
    {
        public InvoicesInv Inv;
    }

    public class InvoicesInv
    {
        public string key;
        public InvoicesInvInvoice Invoice;
    }

    public class InvoicesInvInvoice
    {
        public string CusCode;
        public string CusName;
        public string CusAddress;
        public string CusPhone;
        public string CusTaxCode;
        public string PaymentMethod;
        public string KindOfService;
        public string FolioNo;
        public string RoomNo;
        public double QuestQuantity;
        /// <summary>
        /// Non-nullable DateTime and double fields are always written, so any left unset still
        /// appear, as DateTime.MinValue or 0.
        /// </summary>
        public DateTime Arrival;
        public DateTime Departure;
        /// <summary>
        /// Written as a Products element with one Product child per item; starting with an empty
        /// list keeps an empty Products element present.
        /// </summary>
        [XmlArrayItem("Product")]
        public List<InvoicesInvInvoiceProduct> Products = new List<InvoicesInvInvoiceProduct>();
        public double Total;
        public double ServicechargeAmount;
        public double VatAmount30;
        public double VATRate;
        public double VATAmount;
        public double Amount;
        public string AmountInWords;
    }

    public class InvoicesInvInvoiceProduct
    {
        public string ProdName;
        public string ProdUnit;
        public double ProdQuantity;
        public double ProdPrice;
        public double Amount;
    }
}
