/*
 * Builds a self-signed X.509 certificate with BouncyCastle and returns it with its private key as
 * PKCS#12 bytes, for the subject and validity dates given.
 */
using System;
using System.Collections;
using System.IO;
using Org.BouncyCastle.Asn1;
using Org.BouncyCastle.Asn1.X509;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Generators;
using Org.BouncyCastle.Crypto.Operators;
using Org.BouncyCastle.Math;
using Org.BouncyCastle.Pkcs;
using Org.BouncyCastle.Security;
using Org.BouncyCastle.Utilities;
using Org.BouncyCastle.X509;

namespace Xi.Common.Support {
	public static class CCertificate {
		/// <summary>
		/// Makes a self-signed certificate with a new 2048-bit RSA key. The subject is written as
		/// "CN = name;O = company;DC = host", parts in that order. The result is PKCS#12 with the
		/// private key and an empty password.
		/// </summary>
		public static byte[] CreateSelfSignCertificatePfx(string strSubject, DateTime notBefore, DateTime notAfter) {
			ArrayList cOids = new ArrayList();
			ArrayList cValues = new ArrayList();
			// Empty parts are dropped, so "CN=a;;O=b" gives two parts; a part without '=' makes
			// IndexOf return -1, and Substring then throws.
			foreach (string strPart in strSubject.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries)) {
				int iEquals = strPart.IndexOf('=');
				// Keys are trimmed and lower-cased to match the lookup table, e.g. " CN = pc1"
				// gives key "cn" and value "pc1".
				string strKey = strPart.Substring(0, iEquals).Trim().ToLowerInvariant();
				cOids.Add(X509Name.DefaultLookup[strKey]);
				cValues.Add(strPart.Substring(iEquals + 1).Trim());
			}
			X509Name cName = new X509Name(cOids, cValues);

			SecureRandom cRandom = new SecureRandom();
			RsaKeyPairGenerator cKeyGen = new RsaKeyPairGenerator();
			cKeyGen.Init(new KeyGenerationParameters(cRandom, 2048));
			AsymmetricCipherKeyPair cKeys = cKeyGen.GenerateKeyPair();

			X509V3CertificateGenerator cGen = new X509V3CertificateGenerator();
			// The serial is a random number from 1 to long.MaxValue, so two certificates made with
			// the same subject still differ.
			cGen.SetSerialNumber(BigIntegers.CreateRandomInRange(BigInteger.One, BigInteger.ValueOf(long.MaxValue), cRandom));
			cGen.SetSubjectDN(cName);
			cGen.SetIssuerDN(cName);
			// Local times are converted to UTC before they go into the certificate.
			cGen.SetNotBefore(notBefore.ToUniversalTime());
			cGen.SetNotAfter(notAfter.ToUniversalTime());
			cGen.SetPublicKey(cKeys.Public);
			Org.BouncyCastle.X509.X509Certificate cCert = cGen.Generate(new Asn1SignatureFactory("SHA256WITHRSA", cKeys.Private, cRandom));

			Pkcs12Store cStore = new Pkcs12StoreBuilder().Build();
			// The alias is the first value, e.g. "pc1" for "CN = pc1;O = x"; an empty subject
			// gives "certificate".
			string strAlias = cValues.Count > 0 ? (string)cValues[0] : "certificate";
			cStore.SetKeyEntry(strAlias, new AsymmetricKeyEntry(cKeys.Private), new X509CertificateEntry[] { new X509CertificateEntry(cCert) });
			using (MemoryStream cStream = new MemoryStream()) {
				// An empty character array is used as the PKCS#12 password.
				cStore.Save(cStream, new char[0], cRandom);
				return cStream.ToArray();
			}
		}
	}
}
