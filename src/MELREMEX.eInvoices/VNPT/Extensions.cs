using System.IO;
using System.Text;
using System.Xml;
using System.Xml.Serialization;

namespace MELREMEX.eInvoices
{
    public static class Extensions
    {
        /// <summary>
        /// Chuỗi XML của đối tượng; omitXmlDeclaration = True bỏ dòng khai báo xml và các namespace xsi/xsd
        /// </summary>
        public static string SerializeToXml(object value, bool omitXmlDeclaration)
        {
            if (value == null) return null;
            XmlSerializerNamespaces ns = new XmlSerializerNamespaces();
            if (omitXmlDeclaration) ns.Add("", "");
            StringBuilder sb = new StringBuilder();
            using (XmlWriter w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = omitXmlDeclaration, Encoding = Encoding.UTF8 }))
                new XmlSerializer(value.GetType()).Serialize(w, value, ns);
            return sb.ToString();
        }
    }
}
