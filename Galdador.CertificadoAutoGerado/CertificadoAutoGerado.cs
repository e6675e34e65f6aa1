/*
 * Lets outgoing HTTPS connections accept a server certificate whose chain is untrusted, but only
 * if its simple name matches an entry in the comma-separated NomesCertificadoAutoGerado app
 * setting. Call ValidaCeriticadoAutoGerador before making requests. It hooks
 * RemoteCertificateCallBack into the process-wide ServicePointManager, and only when the setting
 * is non-empty. The callback rereads the setting on every handshake.
 */
using System;
using System.Configuration;
using System.Net;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace Galdador.CertificadoAutoGerado
{
    public class CertificadoAutoGerado
    {
        public static void ValidaCeriticadoAutoGerador()
        {
            // comma separated list of CN names that should pass, from App.config
            string names = ConfigurationManager.AppSettings["NomesCertificadoAutoGerado"];

            if (!String.IsNullOrEmpty(names))
            {
                // The delegate is combined with +=, so each call to this method adds one more
                // handler.
                ServicePointManager.ServerCertificateValidationCallback
           += RemoteCertificateCallBack;


                ServicePointManager.CheckCertificateRevocationList = false;

                ServicePointManager.Expect100Continue = false;
            }
        }
        private static bool RemoteCertificateCallBack(object sender, X509Certificate certificate,
                                             X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            // Any other error combination, such as a name mismatch together with chain errors,
            // keeps this false result and skips the name check.
            bool valid = sslPolicyErrors == SslPolicyErrors.None;

            // if only the chain isn't trusted, check if it has the right name
            if (sslPolicyErrors == SslPolicyErrors.RemoteCertificateChainErrors && certificate != null && !String.IsNullOrEmpty(certificate.Issuer))
            {
                string names = ConfigurationManager.AppSettings["NomesCertificadoAutoGerado"];

                if (!String.IsNullOrEmpty(names))
                {
                    // multiple names can be passed comma delimited
                    string[] allowedNames = names.Split(',');

                    for (int i = 0; i < allowedNames.Length; i++)
                    {
                        // With the setting "alpha, beta", the second entry is trimmed to "beta"
                        // and compared without regard to case. The loop stops at the first match.
                        valid = ValidateIfKnownCertificateName(certificate, allowedNames[i]);
                        if (valid) break;
                    }
                }
            }

            return valid;
        }
        private static void SetCertPolicy()
        {
            ServicePointManager.ServerCertificateValidationCallback
                += RemoteCertValidate;

            ServicePointManager.CheckCertificateRevocationList = false;
        }
        private static bool RemoteCertValidate(object sender, X509Certificate cert,
            X509Chain chain, SslPolicyErrors error)
        {
            // Returns true for chain errors alone without checking any name.
            return error == SslPolicyErrors.None || error == SslPolicyErrors.RemoteCertificateChainErrors;
        }
        static bool ValidateIfKnownCertificateName(X509Certificate certificate,
                  string certName)
        {
            // The certificate is wrapped in X509Certificate2 because GetNameInfo is not available
            // on the base X509Certificate type.
            return String.Equals(new X509Certificate2(certificate).GetNameInfo(X509NameType.SimpleName, false),
                certName.Trim(), StringComparison.OrdinalIgnoreCase);
        }
    }
}
