using System;
using System.Configuration;
using System.ServiceModel;
using MELREMEX.eInvoices.VNPT_PortalWs;
using MELREMEX.eInvoices.VNPT_PublicWs;

namespace MELREMEX.eInvoices
{
    /// <summary>
    /// Gọi dịch vụ hóa đơn điện tử VNPT (SOAP). Địa chỉ: appSettings "VNPT_PublicWs.PublishServiceSoap" và
    /// "VNPT_PortalWs.PortalServiceSoap"; khi trống thì dùng endpoint cùng tên trong system.serviceModel/client.
    /// Trả về Nothing khi không gửi được.
    /// </summary>
    public static class VNPT
    {
        public static string PublishServiceUrl = ConfigurationManager.AppSettings["VNPT_PublicWs.PublishServiceSoap"];
        public static string PortalServiceUrl = ConfigurationManager.AppSettings["VNPT_PortalWs.PortalServiceSoap"];

        /// <summary>
        /// Phát hành hóa đơn; trả về "OK:pattern;serial-fkey_số hóa đơn" hoặc "ERR:..."
        /// </summary>
        public static string CreateVATInvoice(string Account, string ACpass, string xmlInvData, string username, string password, string pattern, string serial, int convert)
        {
            return Call(() => String.IsNullOrEmpty(PublishServiceUrl) ? new PublishServiceSoapClient() : new PublishServiceSoapClient(Binding(), new EndpointAddress(PublishServiceUrl)),
                c => c.ImportAndPublishInv(Account, ACpass, xmlInvData, username, password, pattern, serial, convert));
        }

        /// <summary>
        /// Hóa đơn theo token "pattern;serial;số hóa đơn"
        /// </summary>
        public static string downloadInvPDF(string token, string userName, string userPass)
        {
            return Call(() => String.IsNullOrEmpty(PortalServiceUrl) ? new PortalServiceSoapClient() : new PortalServiceSoapClient(Binding(), new EndpointAddress(PortalServiceUrl)),
                c => c.downloadInvPDF(token, userName, userPass));
        }

        private static BasicHttpBinding Binding()
        {
            BasicHttpBinding b = new BasicHttpBinding();
            b.MaxReceivedMessageSize = int.MaxValue;
            b.ReaderQuotas.MaxStringContentLength = int.MaxValue;
            return b;
        }

        private static string Call<TClient>(Func<TClient> create, Func<TClient, string> op) where TClient : class, ICommunicationObject
        {
            TClient client = null;
            try
            {
                client = create();
                string s = op(client);
                client.Close();
                return s;
            }
            catch (Exception ex)
            {
                if (client != null) client.Abort();
                System.Diagnostics.Trace.TraceError(ex.ToString());
                return null;
            }
        }
    }
}
