Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Math
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.Utilities.Collections
Imports Org.BouncyCastle.X509

Public Class TestP7m

    <Fact>
    Public Sub EstraiP7mScriveIlDocumentoFirmato()
        ' The text holds a non-ASCII letter, so the byte-for-byte comparison at the end also
        ' checks that the UTF-8 encoding survives signing and extraction.
        Dim Xml As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?><FatturaElettronica>Società</FatturaElettronica>")
        Dim Generatore As New RsaKeyPairGenerator()
        Generatore.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
        Dim Chiavi As AsymmetricCipherKeyPair = Generatore.GenerateKeyPair()
        ' This builds a self-signed certificate: issuer and subject are the same name, it is
        ' signed with the pair's own private key, and it is valid from one day before now to one
        ' day after.
        Dim GenCertificato As New X509V3CertificateGenerator()
        GenCertificato.SetSerialNumber(BigInteger.One)
        GenCertificato.SetIssuerDN(New X509Name("CN=Prova"))
        GenCertificato.SetSubjectDN(New X509Name("CN=Prova"))
        GenCertificato.SetNotBefore(Date.UtcNow.AddDays(-1))
        GenCertificato.SetNotAfter(Date.UtcNow.AddDays(1))
        GenCertificato.SetPublicKey(Chiavi.Public)
        Dim Certificato As X509Certificate = GenCertificato.Generate(New Asn1SignatureFactory("SHA256WITHRSA", Chiavi.Private))
        Dim GenFirma As New CmsSignedDataGenerator()
        GenFirma.AddSigner(Chiavi.Private, Certificato, CmsSignedGenerator.DigestSha256)
        ' Adding the certificate to the store embeds the signer's certificate in the signed data,
        ' next to the signature.
        GenFirma.AddCertificates(CollectionUtilities.CreateStore({Certificato}))
        Dim Nome As String = "IT01234567890_TestP7m"
        Dim Temp As String = Environment.GetEnvironmentVariable("TEMP")
        ' Both cases of the extension are run, so extraction must not depend on case.
        For Each Estensione In {".xml.p7m", ".XML.P7M"}
            ' The True argument encapsulates the XML inside the .p7m, so the file carries the
            ' document and not only its signature.
            System.IO.File.WriteAllBytes(System.IO.Path.Combine(Temp, Nome & Estensione), GenFirma.Generate(New CmsProcessableByteArray(Xml), True).GetEncoded())

            Dim Estratto As String = StampaFattureElettroniche.basCostanti.estraiP7m(System.IO.Path.Combine(Temp, Nome & Estensione))

            ' The result goes in a folder named after the file, under TEMP, and only the first
            ' four characters of the extension are kept. For example, ".XML.P7M" gives
            ' TEMP\IT01234567890_TestP7m\IT01234567890_TestP7m.XML, with its case preserved.
            Assert.Equal(Temp & "\" & Nome & "\" & Nome & Left(Estensione, 4), Estratto)
            Assert.Equal(Xml, System.IO.File.ReadAllBytes(Estratto))
        Next
    End Sub

End Class
