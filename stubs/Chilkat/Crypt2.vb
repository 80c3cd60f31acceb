' Sostituto del componente Chilkat Crypt2 (non disponibile qui): solo i membri usati da
' basCostanti.estraiP7m. La verifica dei .p7m firmati (CAdES / PKCS#7) e' fatta con BouncyCastle.
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.X509

Namespace Chilkat

    Public Class Crypt2

        Private Const GiorniProva As Integer = 30

        Public Property CadesEnabled As Boolean
        Public Property HashAlgorithm As String
        Public Property LastErrorText As String = ""

        ''' <summary>
        ''' Un codice non vuoto avvia al primo uso la prova di 30 giorni (data di inizio salvata con
        ''' SaveSetting); True durante la prova, False dopo.
        ''' </summary>
        Public Function UnlockComponent(ByVal Codice As String) As Boolean
            Dim Inizio As String

            If String.IsNullOrEmpty(Codice) Then
                LastErrorText = "Codice di sblocco mancante."
                Return False
            End If
            Inizio = GetSetting("Chilkat", "Crypt2", "InizioProva", "")
            If Inizio = "" Then
                Inizio = Date.Today.ToString("yyyy-MM-dd")
                SaveSetting("Chilkat", "Crypt2", "InizioProva", Inizio)
            End If
            If Date.Today > Date.ParseExact(Inizio, "yyyy-MM-dd", Nothing).AddDays(GiorniProva) Then
                LastErrorText = "Il periodo di prova di " & GiorniProva & " giorni del componente Chilkat Crypt2 è scaduto."
                Return False
            End If
            LastErrorText = ""
            Return True
        End Function

        ''' <summary>
        ''' Verifica ogni firma del .p7m (DER o Base64) con il certificato del firmatario contenuto nel
        ''' file e scrive il contenuto firmato in NomeFileOut.
        ''' </summary>
        Public Function VerifyP7M(ByVal NomeFileP7M As String, ByVal NomeFileOut As String) As Boolean
            Dim Dati As Byte()
            Dim Firmati As CmsSignedData
            Dim Firmatari As ICollection(Of SignerInformation)
            Dim Certificato As X509Certificate

            Try
                Dati = File.ReadAllBytes(NomeFileP7M)
                If Dati.Length > 0 AndAlso Dati(0) <> &H30 Then
                    Dati = Convert.FromBase64String(Text.Encoding.ASCII.GetString(Dati))
                End If
                Firmati = New CmsSignedData(Dati)
                If Firmati.SignedContent Is Nothing Then
                    LastErrorText = "Il file firmato non contiene il documento."
                    Return False
                End If
                Firmatari = Firmati.GetSignerInfos().GetSigners()
                If Firmatari.Count = 0 Then
                    LastErrorText = "Il file non contiene firme."
                    Return False
                End If
                For Each Firmatario As SignerInformation In Firmatari
                    Certificato = Firmati.GetCertificates().EnumerateMatches(Firmatario.SignerID).FirstOrDefault()
                    If Certificato Is Nothing Then
                        LastErrorText = "Certificato del firmatario non trovato nel file."
                        Return False
                    End If
                    If Not Firmatario.Verify(Certificato) Then
                        LastErrorText = "Firma non valida: " & Certificato.SubjectDN.ToString()
                        Return False
                    End If
                Next
                Using Uscita As FileStream = File.Create(NomeFileOut)
                    Firmati.SignedContent.Write(Uscita)
                End Using
            Catch Ex As Exception
                LastErrorText = "Impossibile verificare " & NomeFileP7M & ": " & Ex.Message
                Return False
            End Try
            LastErrorText = ""
            Return True
        End Function

    End Class

End Namespace
