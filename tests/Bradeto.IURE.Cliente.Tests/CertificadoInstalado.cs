using System;
using System.Diagnostics;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Generators;
using Org.BouncyCastle.Pkcs;
using Org.BouncyCastle.Security;

namespace Bradeto.IURE.Cliente.Tests
{
    /// <summary>
    /// Certificado autofirmado de prueba instalado como lo instala un usuario en Mono: "certmgr -add -c My" con el
    /// certificado y "certmgr -importKey -c My" con su PKCS#12 (la clave). Al desecharlo se quita con "certmgr -del -c My"
    /// y se borra su clave.
    /// </summary>
    public sealed class CertificadoInstalado : IDisposable
    {
        public readonly X509Certificate2 Certificado;
        private readonly string carpeta = Path.Combine(Path.GetTempPath(), "cert" + Guid.NewGuid().ToString("N"));
        // Nombre con que certmgr lista el certificado y guarda su clave: el resumen hexadecimal de su parte firmada.
        private string resumen;

        public CertificadoInstalado(string dn)
        {
            Directory.CreateDirectory(carpeta);
            // Con MONO_IOMAP=all, Mono no halla a veces la clave de un certificado del almacén: se hace otro.
            do
            {
                if (Certificado != null) Quitar();
                RsaKeyPairGenerator generador = new RsaKeyPairGenerator();
                generador.Init(new KeyGenerationParameters(new SecureRandom(), 2048));
                AsymmetricCipherKeyPair claves = generador.GenerateKeyPair();
                Org.BouncyCastle.X509.X509V3CertificateGenerator cg = new Org.BouncyCastle.X509.X509V3CertificateGenerator();
                Org.BouncyCastle.Asn1.X509.X509Name nombre = new Org.BouncyCastle.Asn1.X509.X509Name(dn);
                cg.SetSerialNumber(Org.BouncyCastle.Math.BigInteger.ValueOf(DateTime.UtcNow.Ticks));
                cg.SetIssuerDN(nombre); cg.SetSubjectDN(nombre); cg.SetPublicKey(claves.Public);
                cg.SetNotBefore(DateTime.UtcNow.AddDays(-1)); cg.SetNotAfter(DateTime.UtcNow.AddDays(30));
                Org.BouncyCastle.X509.X509Certificate cert = cg.Generate(new Org.BouncyCastle.Crypto.Operators.Asn1SignatureFactory("SHA256WithRSA", claves.Private));
                Certificado = new X509Certificate2(cert.GetEncoded());
                resumen = Org.BouncyCastle.Utilities.Encoders.Hex.ToHexString(DigestUtilities.CalculateDigest("SHA256", cert.GetTbsCertificate())).ToUpperInvariant();
                string cer = Path.Combine(carpeta, "firmante.cer"), pfx = Path.Combine(carpeta, "firmante.pfx");
                File.WriteAllBytes(cer, cert.GetEncoded());
                Pkcs12Store pkcs12 = new Pkcs12StoreBuilder().SetUseDerEncoding(true).Build();
                pkcs12.SetKeyEntry("firmante", new AsymmetricKeyEntry(claves.Private), new[] { new X509CertificateEntry(cert) });
                using (FileStream fs = File.Create(pfx))
                    pkcs12.Save(fs, "clave".ToCharArray(), new SecureRandom());
                try
                {
                    Certmgr("-add -c My \"" + cer + "\"");
                    Certmgr("-importKey -c -p clave My \"" + pfx + "\"");
                }
                catch
                {
                    Dispose();
                    throw;
                }
            } while (!ConClave());
        }

        // certmgr como lo llama el usuario, sin MONO_IOMAP: con él, Mono puede escribir en otra carpeta que sólo difiere en
        // mayúsculas (certs/MY).
        private static void Certmgr(string argumentos)
        {
            ProcessStartInfo psi = new ProcessStartInfo("certmgr", argumentos) { UseShellExecute = false, RedirectStandardOutput = true };
            psi.EnvironmentVariables.Remove("MONO_IOMAP");
            using (Process p = Process.Start(psi))
            {
                string salida = p.StandardOutput.ReadToEnd();
                p.WaitForExit();
                if (p.ExitCode != 0) throw new InvalidOperationException("certmgr " + argumentos + ": " + salida);
            }
        }

        // Si quien abre de nuevo el almacén halla la clave del certificado.
        private bool ConClave()
        {
            using (X509Store almacen = new X509Store(StoreName.My, StoreLocation.CurrentUser))
            {
                almacen.Open(OpenFlags.ReadOnly);
                return almacen.Certificates.Find(X509FindType.FindByThumbprint, Certificado.Thumbprint, false)[0].HasPrivateKey;
            }
        }

        private void Quitar()
        {
            Certmgr("-del -c My " + resumen);
            using (RSACryptoServiceProvider rsa = new RSACryptoServiceProvider(new CspParameters { KeyContainerName = resumen }))
                rsa.PersistKeyInCsp = false;
        }

        public void Dispose()
        {
            Quitar();
            Directory.Delete(carpeta, true);
        }
    }
}
