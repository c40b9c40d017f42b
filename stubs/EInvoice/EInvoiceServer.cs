// Stand-in for the e-invoice providers' servers (VNPT SOAP PublishService/PortalService and the Viettel
// InvoiceAPI), which cannot be reached here. It keeps the invoices sent to it in memory, numbers them per
// seller/pattern/serial, records adjustments and cancellations, and returns each invoice as HTML (VNPT)
// or PDF (Viettel). Only the operations the program calls are served.
//   mono EInvoice.exe http://127.0.0.1:14380/
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;
using CrystalDecisions.CrystalReports.Engine;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace EInvoice
{
    public class Invoice
    {
        public string Seller, Pattern, Serial, No, Key, ReservationCode, TransactionId, Status = "Đã phát hành";
        public string BuyerName, BuyerTaxCode, BuyerAddress, Note;
        public int Seq, AdjustmentType, AdjustmentInvoiceType;
        public DateTime Issued;
        public double Total, Tax, TotalWithTax;
        public bool Cancelled;
        public List<object[]> Lines = new List<object[]>();
    }

    public class EInvoiceServer
    {
        private static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        private static readonly XNamespace Tempuri = "http://tempuri.org/";
        private readonly HttpListener listener = new HttpListener();
        private readonly Random random = new Random();
        public readonly List<Invoice> Invoices = new List<Invoice>();

        public static void Main(string[] args)
        {
            EInvoiceServer s = new EInvoiceServer(args.Length > 0 ? args[0] : throw new ArgumentException("usage: EInvoice.exe http://127.0.0.1:PORT/"));
            Console.WriteLine("e-invoice stand-in on " + args[0]);
            Thread.Sleep(Timeout.Infinite);
        }

        public EInvoiceServer(string prefix)
        {
            listener.Prefixes.Add(prefix);
            listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        private void Serve()
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); } catch (Exception) { return; }
                try
                {
                    string body = new StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd();
                    string path = ctx.Request.Url.AbsolutePath;
                    lock (Invoices)
                    {
                        if (path.EndsWith(".asmx", StringComparison.OrdinalIgnoreCase))
                            Reply(ctx, 200, "text/xml; charset=utf-8", SoapCall(body));
                        else if (path.StartsWith("/InvoiceAPI/", StringComparison.OrdinalIgnoreCase))
                        {
                            int status = 200;
                            JObject res = ViettelCall(path, ctx.Request.Headers["Authorization"], body, ref status);
                            Reply(ctx, status, "application/json; charset=utf-8", res.ToString(Formatting.None));
                        }
                        else
                            Reply(ctx, 404, "text/plain", "not found");
                    }
                }
                catch (Exception ex)
                {
                    try { Reply(ctx, 500, "text/plain", ex.Message); } catch (Exception) { }
                }
            }
        }

        private static void Reply(HttpListenerContext ctx, int status, string type, string text)
        {
            byte[] b = Encoding.UTF8.GetBytes(text);
            ctx.Response.StatusCode = status;
            ctx.Response.ContentType = type;
            ctx.Response.ContentLength64 = b.Length;
            ctx.Response.OutputStream.Write(b, 0, b.Length);
            ctx.Response.Close();
        }

        private string NewCode(int length)
        {
            const string chars = "ABCDEFGHJKLMNPQRSTUVWXYZ23456789";
            return new string(Enumerable.Range(0, length).Select(i => chars[random.Next(chars.Length)]).ToArray());
        }

        private Invoice Issue(Invoice inv)
        {
            inv.Seq = Invoices.Where(i => i.Seller == inv.Seller && i.Pattern == inv.Pattern && i.Serial == inv.Serial).Select(i => i.Seq).DefaultIfEmpty(0).Max() + 1;
            inv.ReservationCode = NewCode(10);
            inv.TransactionId = Guid.NewGuid().ToString();
            Invoices.Add(inv);
            return inv;
        }

        // ---------------- VNPT (SOAP 1.1) ----------------

        private string SoapCall(string envelope)
        {
            XElement op = XDocument.Parse(envelope).Root.Element(Soap + "Body").Elements().First();
            Func<string, string> f = n => (string)op.Elements().FirstOrDefault(e => e.Name.LocalName == n) ?? "";
            string result;
            switch (op.Name.LocalName)
            {
                case "ImportAndPublishInv":
                    result = ImportAndPublishInv(f("Account"), f("ACpass"), f("xmlInvData"), f("username"), f("password"), f("pattern"), f("serial"));
                    break;
                case "downloadInvPDF":
                    result = DownloadInvPDF(f("token"), f("userName"), f("userPass"));
                    break;
                default:
                    // Any other SOAP operation gets this error here, while the provider's
                    // publishing and portal services offer many more operations.
                    result = "ERR:-1 operation not served: " + op.Name.LocalName;
                    break;
            }
            string name = op.Name.LocalName;
            return new XDocument(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "s", Soap),
                new XElement(Soap + "Body", new XElement(Tempuri + (name + "Response"), new XElement(Tempuri + (name + "Result"), result))))).ToString(SaveOptions.DisableFormatting);
        }

        private string ImportAndPublishInv(string account, string acPass, string xml, string user, string pass, string pattern, string serial)
        {
            // Any non-empty account and user credentials are accepted here, whereas the provider
            // checks them against its registered accounts.
            if (account == "" || acPass == "" || user == "" || pass == "") return "ERR:1 account or user not valid";
            if (pattern == "" || serial == "") return "ERR:20 pattern and serial are required";
            XElement root;
            try { root = XElement.Parse(xml); } catch (Exception) { return "ERR:3 invoice XML not valid"; }
            List<string> issued = new List<string>();
            foreach (XElement inv in root.Elements("Inv"))
            {
                string key = (string)inv.Element("key") ?? "";
                XElement d = inv.Element("Invoice");
                if (key == "" || d == null) return "ERR:3 invoice XML not valid";
                if (Invoices.Any(i => i.Seller == account && i.Key == key)) return "ERR:7 key already published: " + key;
                Func<string, double> num = n => double.Parse((string)d.Element(n) ?? "0", CultureInfo.InvariantCulture);
                Invoice x = new Invoice
                {
                    Seller = account, Pattern = pattern, Serial = serial, Key = key, Issued = DateTime.Now,
                    BuyerName = (string)d.Element("CusName"), BuyerTaxCode = (string)d.Element("CusTaxCode"), BuyerAddress = (string)d.Element("CusAddress"),
                    Note = (string)d.Element("AmountInWords"), Total = num("Total"), Tax = num("VATAmount"), TotalWithTax = num("Amount")
                };
                foreach (XElement p in d.Elements("Products").Elements("Product"))
                    x.Lines.Add(new object[] { (string)p.Element("ProdName"), (string)p.Element("ProdUnit"), (string)p.Element("ProdQuantity"), (string)p.Element("ProdPrice"), (string)p.Element("Amount") });
                Issue(x).No = x.Seq.ToString();
                issued.Add(key + "_" + x.No);
            }
            if (issued.Count == 0) return "ERR:3 no invoice in XML";
            return "OK:" + pattern + ";" + serial + "-" + string.Join(",", issued);
        }

        private string DownloadInvPDF(string token, string user, string pass)
        {
            if (user == "" || pass == "") return "ERR:1 user not valid";
            string[] t = token.Split(';');
            int no;
            Invoice inv = t.Length == 3 && int.TryParse(t[2], out no) ? Invoices.FirstOrDefault(i => i.Pattern == t[0] && i.Serial == t[1] && i.Seq == no && i.Key != null) : null;
            if (inv == null) return "ERR:6 invoice not found: " + token;
            StringBuilder h = new StringBuilder("<html><head><meta charset=\"utf-8\"><title>Hóa đơn " + Enc(inv.No) + "</title></head><body>");
            foreach (KeyValuePair<string, object> p in Header(inv))
                h.Append("<p>" + Enc(p.Key) + ": " + Enc(Convert.ToString(p.Value)) + "</p>");
            DataTable lines = Lines(inv);
            h.Append("<table border=\"1\"><tr>" + string.Concat(lines.Columns.Cast<DataColumn>().Select(c => "<th>" + Enc(c.ColumnName) + "</th>")) + "</tr>");
            foreach (DataRow r in lines.Rows)
                h.Append("<tr>" + string.Concat(r.ItemArray.Select(v => "<td>" + Enc(Convert.ToString(v)) + "</td>")) + "</tr>");
            return h.Append("</table></body></html>").ToString();
        }

        private static string Enc(string s)
        {
            return System.Security.SecurityElement.Escape(s ?? "");
        }

        // ---------------- Viettel (JSON, Basic user:pass) ----------------

        private JObject ViettelCall(string path, string authorization, string body, ref int status)
        {
            string userPass = "";
            if (authorization != null && authorization.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase))
                try { userPass = Encoding.UTF8.GetString(Convert.FromBase64String(authorization.Substring(6))); } catch (FormatException) { }
            int colon = userPass.IndexOf(':');
            // Any user:pass with both parts non-empty is accepted here, whereas the provider's API
            // checks the credentials themselves.
            if (colon <= 0 || colon == userPass.Length - 1)
            {
                status = 401;
                return Error("401", "Unauthorized");
            }
            JObject req = JObject.Parse(body);
            string[] parts = path.Split('/');
            switch (parts[3])
            {
                case "createInvoice":
                    return CreateInvoice(Uri.UnescapeDataString(parts.Length > 4 ? parts[4] : ""), req);
                case "cancelTransactionInvoice":
                    return CancelInvoice(req);
                case "getInvoiceRepresentationFile":
                case "getInvoiceFile":
                    return InvoiceFile(req, parts[3] == "getInvoiceRepresentationFile");
            }
            // Only four InvoiceAPI operations answer here; any other path gets 404, although the
            // provider's API has many more.
            status = 404;
            return Error("404", "Not found: " + path);
        }

        private static JObject Error(string code, string description)
        {
            return new JObject { ["errorCode"] = code, ["description"] = description };
        }

        private Invoice Find(string seller, string no)
        {
            return Invoices.FirstOrDefault(i => i.Key == null && i.Seller == seller && i.No == no);
        }

        private JObject CreateInvoice(string seller, JObject req)
        {
            JObject g = (JObject)req["generalInvoiceInfo"];
            if (g == null || string.IsNullOrEmpty((string)g["templateCode"]) || string.IsNullOrEmpty((string)g["invoiceSeries"]))
                return Error("TEMPLATE_NOT_FOUND", "templateCode and invoiceSeries are required");
            if (seller == "" || seller != (string)req.SelectToken("sellerInfo.sellerTaxCode"))
                return Error("SELLER_TAX_CODE_INVALID", "sellerTaxCode differs from the one in the address");
            JArray items = req["itemInfo"] as JArray;
            if (items == null || items.Count == 0) return Error("ITEM_INFO_EMPTY", "itemInfo is required");
            Invoice inv = new Invoice
            {
                Seller = seller, Pattern = (string)g["templateCode"], Serial = (string)g["invoiceSeries"],
                AdjustmentType = (int?)g["adjustmentType"] ?? 1, AdjustmentInvoiceType = (int?)g["adjustmentInvoiceType"] ?? 0,
                Issued = new DateTime(1970, 1, 1).AddMilliseconds((long?)g["invoiceIssuedDate"] ?? 0), Note = (string)g["invoiceNote"],
                BuyerName = (string)req.SelectToken("buyerInfo.buyerName"), BuyerTaxCode = (string)req.SelectToken("buyerInfo.buyerTaxCode"), BuyerAddress = (string)req.SelectToken("buyerInfo.buyerAddressLine"),
                Total = (double?)req.SelectToken("summarizeInfo.totalAmountWithoutTax") ?? 0, Tax = (double?)req.SelectToken("summarizeInfo.totalTaxAmount") ?? 0,
                TotalWithTax = (double?)req.SelectToken("summarizeInfo.totalAmountWithTax") ?? 0
            };
            Invoice original = null;
            if (inv.AdjustmentType != 1)
            {
                original = Find(seller, (string)g["originalInvoiceId"]);
                if (original == null) return Error("ORIGINAL_INVOICE_NOT_FOUND", "Original invoice not found: " + (string)g["originalInvoiceId"]);
                if (original.Cancelled) return Error("ORIGINAL_INVOICE_CANCELLED", "Original invoice is cancelled: " + original.No);
                if (inv.AdjustmentType == 5 && inv.AdjustmentInvoiceType != 1 && inv.AdjustmentInvoiceType != 2)
                    return Error("ADJUSTMENT_INVOICE_TYPE_INVALID", "adjustmentInvoiceType must be 1 (amount) or 2 (information)");
                inv.Status = inv.AdjustmentType == 3 ? "Thay thế " + original.No : (inv.AdjustmentInvoiceType == 1 ? "Điều chỉnh tiền " : "Điều chỉnh thông tin ") + original.No;
            }
            foreach (JToken it in items)
                inv.Lines.Add(new object[] { (string)it["itemName"], (string)it["unitName"], (double?)it["quantity"] ?? 0, (double?)it["unitPrice"] ?? 0, (double?)it["itemTotalAmountWithoutTax"] ?? 0 });
            Issue(inv);
            inv.No = inv.Serial + inv.Seq.ToString("0000000");
            if (original != null) original.Status = (inv.AdjustmentType == 3 ? "Bị thay thế bởi " : "Bị điều chỉnh bởi ") + inv.No;
            return new JObject
            {
                ["errorCode"] = null, ["description"] = null,
                ["result"] = new JObject { ["supplierTaxCode"] = seller, ["invoiceNo"] = inv.No, ["transactionID"] = inv.TransactionId, ["reservationCode"] = inv.ReservationCode }
            };
        }

        private static bool SameDay(Invoice inv, string yyyyMMddHHmmss)
        {
            DateTime d;
            return DateTime.TryParseExact(yyyyMMddHHmmss, "yyyyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, out d) && d.Date == inv.Issued.Date;
        }

        private JObject CancelInvoice(JObject req)
        {
            Invoice inv = Find((string)req["supplierTaxCode"], (string)req["invoiceNo"]);
            if (inv == null || !SameDay(inv, (string)req["strIssueDate"])) return Error("INVOICE_NOT_FOUND", "Invoice not found: " + (string)req["invoiceNo"]);
            if (inv.Cancelled) return Error("INVOICE_ALREADY_CANCELLED", "Invoice already cancelled: " + inv.No);
            inv.Cancelled = true;
            inv.Status = "Đã hủy: " + (string)req["additionalReferenceDesc"];
            return new JObject { ["errorCode"] = null, ["description"] = null };
        }

        private JObject InvoiceFile(JObject req, bool byPattern)
        {
            Invoice inv = Find((string)req["supplierTaxCode"], (string)req["invoiceNo"]);
            if (inv != null && byPattern && inv.Pattern != (string)req["pattern"]) inv = null;
            if (inv != null && !byPattern && !SameDay(inv, (string)req["strIssueDate"])) inv = null;
            if (inv == null) return Error("INVOICE_NOT_FOUND", "Invoice not found: " + (string)req["invoiceNo"]);
            ReportDocument doc = new ReportDocument();
            foreach (KeyValuePair<string, object> p in Header(inv))
                doc.SetParameterValue(p.Key, p.Value);
            doc.Database.Tables[0].SetDataSource(Lines(inv));
            MemoryStream pdf = (MemoryStream)doc.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat);
            return new JObject { ["errorCode"] = null, ["description"] = null, ["fileName"] = inv.No + ".pdf", ["fileToBytes"] = pdf.ToArray() };
        }

        // ---------------- the invoice as a document ----------------

        private static List<KeyValuePair<string, object>> Header(Invoice inv)
        {
            return new Dictionary<string, object>
            {
                ["Mẫu số"] = inv.Pattern, ["Ký hiệu"] = inv.Serial, ["Số hóa đơn"] = inv.No, ["Ngày"] = inv.Issued.ToString("dd/MM/yyyy"),
                ["Mã số bí mật"] = inv.ReservationCode, ["Trạng thái"] = inv.Status, ["Đơn vị bán (MST)"] = inv.Seller,
                ["Người mua"] = inv.BuyerName, ["MST người mua"] = inv.BuyerTaxCode, ["Địa chỉ"] = inv.BuyerAddress, ["Ghi chú"] = inv.Note,
                ["Cộng tiền hàng"] = inv.Total, ["Tiền thuế"] = inv.Tax, ["Tổng thanh toán"] = inv.TotalWithTax
            }.ToList();
        }

        private static DataTable Lines(Invoice inv)
        {
            DataTable t = new DataTable("HangHoa");
            foreach (string c in new[] { "Tên hàng hóa, dịch vụ", "Đơn vị tính", "Số lượng", "Đơn giá", "Thành tiền" })
                t.Columns.Add(c);
            foreach (object[] l in inv.Lines)
                t.Rows.Add(l);
            return t;
        }
    }
}
