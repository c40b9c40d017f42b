using System;
using System.Configuration;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json;

namespace MELREMEX.eInvoices
{
    /// <summary>
    /// Gọi API hóa đơn điện tử Viettel (JSON, xác thực Basic "user:pass").
    /// Địa chỉ dịch vụ: appSettings "Viettel_InvoiceAPI".
    /// </summary>
    public static class ViettelAPIHelper
    {
        public static string BaseUrl = ConfigurationManager.AppSettings["Viettel_InvoiceAPI"];

        /// <summary>
        /// Lập mới hoặc điều chỉnh hóa đơn đầu ra (theo generalInvoiceInfo.adjustmentType)
        /// </summary>
        public static Response LapMoi_DieuChinhHoaDon_DauRa(ThongTinHoaDon hoaDon, string userPass)
        {
            return Request<Response>("/InvoiceAPI/InvoiceWS/createInvoice/" + Uri.EscapeDataString(hoaDon.sellerInfo.sellerTaxCode ?? ""), GetPostMethod.POST, hoaDon, userPass);
        }

        public static ResponseHuyHoaDon HuyHoaDon(RequestHuyHoaDon yeuCau, string userPass)
        {
            return Request<ResponseHuyHoaDon>("/InvoiceAPI/InvoiceWS/cancelTransactionInvoice", GetPostMethod.POST, yeuCau, userPass);
        }

        /// <summary>
        /// File PDF của hóa đơn đã lập (theo mẫu số)
        /// </summary>
        public static ResponseInvoiceFile LayFileHoaDonPDF(RequestInvoiceFile yeuCau, string userPass)
        {
            return Request<ResponseInvoiceFile>("/InvoiceAPI/InvoiceUtilsWS/getInvoiceRepresentationFile", GetPostMethod.POST, yeuCau, userPass);
        }

        /// <summary>
        /// File hóa đơn theo mã số thuế người bán, số và ngày hóa đơn
        /// </summary>
        public static ResponseInvoiceFile LayFileHoaDon(RequestInvoiceFile yeuCau, string userPass)
        {
            return Request<ResponseInvoiceFile>("/InvoiceAPI/InvoiceUtilsWS/getInvoiceFile", GetPostMethod.POST, yeuCau, userPass);
        }

        /// <summary>
        /// Gửi yêu cầu; trả về Nothing khi không gửi được
        /// </summary>
        private static T Request<T>(string path, GetPostMethod method, object data, string userPass) where T : class
        {
            try
            {
                HttpWebRequest req = (HttpWebRequest)WebRequest.Create(BaseUrl.TrimEnd('/') + path);
                req.Method = method.ToString();
                req.Headers[HttpRequestHeader.Authorization] = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(userPass ?? ""));
                if (method == GetPostMethod.POST)
                {
                    byte[] body = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(data));
                    req.ContentType = "application/json; charset=utf-8";
                    req.ContentLength = body.Length;
                    using (Stream s = req.GetRequestStream())
                        s.Write(body, 0, body.Length);
                }
                HttpWebResponse res;
                try
                {
                    res = (HttpWebResponse)req.GetResponse();
                }
                catch (WebException ex) when (ex.Response != null)
                {
                    res = (HttpWebResponse)ex.Response;
                }
                using (res)
                using (StreamReader r = new StreamReader(res.GetResponseStream(), Encoding.UTF8))
                    return JsonConvert.DeserializeObject<T>(r.ReadToEnd());
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.TraceError(ex.ToString());
                return null;
            }
        }
    }
}
