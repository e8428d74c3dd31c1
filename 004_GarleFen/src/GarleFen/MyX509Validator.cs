/*
 * Validates a service certificate in two steps. The built-in chain-trust check runs first, then
 * the subject name must equal one exact string.
 */
using System;
using System.IdentityModel.Selectors;
using System.IdentityModel.Tokens;
using System.Security.Cryptography.X509Certificates;

namespace GarleFen;

public class MyX509Validator : X509CertificateValidator
{
    public override void Validate(X509Certificate2 certificate)
    {
        if (certificate == null)
        {
            throw new ArgumentNullException("certificate");
        }

        // Runs before the name check, so a certificate with the right subject but a broken chain
        // is still rejected.
        X509CertificateValidator.ChainTrust.Validate(certificate);

        // Validate the certificate based on the expected subject name
        if (certificate.SubjectName.Name != "CN=JalnoVikOnlineServiceCertificate")
        {
            throw new SecurityTokenValidationException("Certificate was not issued by thrusted issuer");
        }
    }
}
