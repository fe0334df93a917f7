// Stand-in for FirmaXadesNet: XAdES-BES signatures made with System.Security.Cryptography.Xml. The
// document is signed whole (enveloping: it goes inside a ds:Object; enveloped: the signature is
// appended to its root), together with the signed properties (signing time, signing certificate
// and, when given, the signature policy).
using System;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;
using System.Xml;
using FirmaXadesNet.Crypto;
using FirmaXadesNet.Signature;
using FirmaXadesNet.Signature.Parameters;

namespace FirmaXadesNet.Crypto
{
    public class DigestMethod
    {
        public static readonly DigestMethod SHA1 = new DigestMethod(SignedXml.XmlDsigSHA1Url);
        public static readonly DigestMethod SHA256 = new DigestMethod(SignedXml.XmlDsigSHA256Url);
        private DigestMethod(string uri) { URI = uri; }
        public string URI { get; }
        internal HashAlgorithm Crear() { return URI == SignedXml.XmlDsigSHA1Url ? (HashAlgorithm)new SHA1Managed() : new SHA256Managed(); }
    }

    public class Signer
    {
        public Signer(X509Certificate2 certificate) { Certificate = certificate; }
        public X509Certificate2 Certificate { get; }
    }
}

namespace FirmaXadesNet.Signature.Parameters
{
    public enum SignaturePackaging { ENVELOPED, ENVELOPING, INTERNALLY_DETACHED, EXTERNALLY_DETACHED }

    public class DataFormat
    {
        public string MimeType { get; set; } = "text/xml";
    }

    public class SignaturePolicyInfo
    {
        public string PolicyIdentifier { get; set; }
        public string PolicyHash { get; set; }
        public string PolicyUri { get; set; }
        public DigestMethod PolicyDigestAlgorithm { get; set; } = DigestMethod.SHA1;
    }

    public class SignatureParameters
    {
        public SignaturePolicyInfo SignaturePolicyInfo { get; set; }
        public SignaturePackaging SignaturePackaging { get; set; } = SignaturePackaging.ENVELOPED;
        public DataFormat DataFormat { get; set; }
        public Signer Signer { get; set; }
        public DigestMethod DigestMethod { get; set; } = DigestMethod.SHA256;
    }
}

namespace FirmaXadesNet.Signature
{
    public class SignatureDocument
    {
        internal SignatureDocument(XmlDocument document) { Document = document; }
        public XmlDocument Document { get; }
        public void Save(Stream output) { Document.Save(output); }
    }
}

namespace FirmaXadesNet
{
    public class XadesService
    {
        const string Xades = "http://uri.etsi.org/01903/v1.3.2#";

        public SignatureDocument Sign(Stream input, SignatureParameters parameters)
        {
            if (parameters?.Signer?.Certificate == null) throw new ArgumentException("Falta el certificado del firmante");
            var origen = new XmlDocument { PreserveWhitespace = true };
            origen.Load(input);
            var cert = parameters.Signer.Certificate;
            string id = "Signature-" + Guid.NewGuid().ToString("N");

            XmlDocument destino;
            // An enveloping signature is the root of its document, so its SignedInfo is signed with
            // no namespaces of the data around it, as a verifier reads it.
            var firma = parameters.SignaturePackaging == SignaturePackaging.ENVELOPING ? new FirmaConPropiedades() : new FirmaConPropiedades(origen);
            firma.SigningKey = cert.GetRSAPrivateKey();
            firma.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigC14NTransformUrl;
            firma.SignedInfo.SignatureMethod = parameters.DigestMethod == DigestMethod.SHA1 ? SignedXml.XmlDsigRSASHA1Url : SignedXml.XmlDsigRSASHA256Url;
            firma.Signature.Id = id;

            if (parameters.SignaturePackaging == SignaturePackaging.ENVELOPING)
            {
                var objeto = new DataObject();
                var contenedor = new XmlDocument { PreserveWhitespace = true };
                contenedor.AppendChild(contenedor.ImportNode(origen.DocumentElement, true));
                objeto.LoadXml(Envolver(contenedor, id + "-Object"));
                firma.AddObject(objeto);
                firma.AddReference(new Reference("#" + id + "-Object") { Id = id + "-Ref0", DigestMethod = parameters.DigestMethod.URI });
            }
            else
            {
                // INTERNALLY_DETACHED and EXTERNALLY_DETACHED also land in this branch and are
                // signed as enveloped in this stub, unlike FirmaXadesNet, which signs those
                // packagings detached.
                var referencia = new Reference("") { Id = id + "-Ref0", DigestMethod = parameters.DigestMethod.URI };
                referencia.AddTransform(new XmlDsigEnvelopedSignatureTransform());
                firma.AddReference(referencia);
            }

            var propiedades = PropiedadesFirmadas(origen, id, cert, parameters);
            firma.Propiedades = propiedades;
            var objetoXades = new DataObject();
            objetoXades.LoadXml((XmlElement)propiedades.ParentNode.ParentNode);
            firma.AddObject(objetoXades);
            firma.AddReference(new Reference("#" + id + "-SignedProperties") { Type = "http://uri.etsi.org/01903#SignedProperties", DigestMethod = parameters.DigestMethod.URI });

            var info = new KeyInfo();
            info.AddClause(new KeyInfoX509Data(cert));
            firma.KeyInfo = info;
            firma.ComputeSignature();
            var xmlFirma = firma.GetXml();

            if (parameters.SignaturePackaging == SignaturePackaging.ENVELOPING)
            {
                destino = new XmlDocument { PreserveWhitespace = true };
                destino.AppendChild(destino.ImportNode(xmlFirma, true));
            }
            else
            {
                destino = origen;
                destino.DocumentElement.AppendChild(destino.ImportNode(xmlFirma, true));
            }
            return new SignatureDocument(destino);
        }

        static XmlElement Envolver(XmlDocument contenido, string id)
        {
            var objeto = contenido.CreateElement("Object", SignedXml.XmlDsigNamespaceUrl);
            objeto.SetAttribute("Id", id);
            objeto.AppendChild(contenido.DocumentElement);
            contenido.AppendChild(objeto);
            return objeto;
        }

        static XmlElement PropiedadesFirmadas(XmlDocument origen, string id, X509Certificate2 cert, SignatureParameters p)
        {
            // The properties sit in a ds:Object of the Signature (inside the signed document's root
            // when the signature is enveloped) as they will in the output, so they are digested in
            // the same namespace context in which a verifier finds them.
            var doc = new XmlDocument { PreserveWhitespace = true };
            XmlNode padre = doc;
            if (p.SignaturePackaging != SignaturePackaging.ENVELOPING)
                padre = padre.AppendChild(doc.ImportNode(origen.DocumentElement.CloneNode(false), false));
            padre = padre.AppendChild(doc.CreateElement("Signature", SignedXml.XmlDsigNamespaceUrl));
            var objeto = doc.CreateElement("Object", SignedXml.XmlDsigNamespaceUrl);
            padre.AppendChild(objeto);
            var qp = doc.CreateElement("xades", "QualifyingProperties", Xades);
            qp.SetAttribute("Target", "#" + id);
            objeto.AppendChild(qp);
            var sp = Hijo(qp, "SignedProperties");
            sp.SetAttribute("Id", id + "-SignedProperties");
            var ssp = Hijo(sp, "SignedSignatureProperties");
            Hijo(ssp, "SigningTime").InnerText = XmlConvert.ToString(DateTime.Now, XmlDateTimeSerializationMode.Local);
            var certDigest = Hijo(Hijo(Hijo(ssp, "SigningCertificate"), "Cert"), "CertDigest");
            Digest(certDigest, p.DigestMethod, Convert.ToBase64String(Hash(p.DigestMethod, cert.RawData)));
            var serie = Hijo(certDigest.ParentNode as XmlElement, "IssuerSerial");
            Ds(serie, "X509IssuerName").InnerText = cert.Issuer;
            Ds(serie, "X509SerialNumber").InnerText = System.Numerics.BigInteger.Parse("0" + cert.SerialNumber, System.Globalization.NumberStyles.HexNumber).ToString();
            var spi = Hijo(ssp, "SignaturePolicyIdentifier");
            if (p.SignaturePolicyInfo != null && !string.IsNullOrEmpty(p.SignaturePolicyInfo.PolicyIdentifier))
            {
                var pid = Hijo(spi, "SignaturePolicyId");
                Hijo(Hijo(pid, "SigPolicyId"), "Identifier").InnerText = p.SignaturePolicyInfo.PolicyIdentifier;
                Digest(Hijo(pid, "SigPolicyHash"), p.SignaturePolicyInfo.PolicyDigestAlgorithm ?? DigestMethod.SHA1, p.SignaturePolicyInfo.PolicyHash ?? "");
                if (!string.IsNullOrEmpty(p.SignaturePolicyInfo.PolicyUri))
                    Hijo(Hijo(Hijo(pid, "SigPolicyQualifiers"), "SigPolicyQualifier"), "SPURI").InnerText = p.SignaturePolicyInfo.PolicyUri;
            }
            else Hijo(spi, "SignaturePolicyImplied");
            if (p.DataFormat != null)
            {
                var dof = Hijo(Hijo(sp, "SignedDataObjectProperties"), "DataObjectFormat");
                dof.SetAttribute("ObjectReference", "#" + id + "-Ref0");
                Hijo(dof, "MimeType").InnerText = p.DataFormat.MimeType;
            }
            return sp;
        }

        static XmlElement Hijo(XmlElement padre, string nombre)
        {
            var e = padre.OwnerDocument.CreateElement("xades", nombre, Xades);
            padre.AppendChild(e);
            return e;
        }

        static XmlElement Ds(XmlElement padre, string nombre)
        {
            var e = padre.OwnerDocument.CreateElement("ds", nombre, SignedXml.XmlDsigNamespaceUrl);
            padre.AppendChild(e);
            return e;
        }

        static void Digest(XmlElement padre, DigestMethod metodo, string valor)
        {
            Ds(padre, "DigestMethod").SetAttribute("Algorithm", metodo.URI);
            Ds(padre, "DigestValue").InnerText = valor;
        }

        static byte[] Hash(DigestMethod metodo, byte[] datos)
        {
            using (var h = metodo.Crear()) return h.ComputeHash(datos);
        }

        // SignedXml finds referenced elements only in the signed document; the signed properties
        // and the enveloped object live in the signature's own ds:Object elements.
        class FirmaConPropiedades : SignedXml
        {
            public FirmaConPropiedades() { }
            public FirmaConPropiedades(XmlDocument doc) : base(doc) { }
            public XmlElement Propiedades;
            public override XmlElement GetIdElement(XmlDocument document, string idValue)
            {
                var e = base.GetIdElement(document, idValue);
                if (e != null) return e;
                if (Propiedades != null && Propiedades.GetAttribute("Id") == idValue) return Propiedades;
                foreach (var o in Signature.ObjectList)
                {
                    var x = ((DataObject)o).GetXml();
                    if (x.GetAttribute("Id") == idValue) return x;
                }
                return null;
            }
        }
    }
}
