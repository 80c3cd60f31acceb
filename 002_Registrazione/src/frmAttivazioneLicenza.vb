' Drives a three-step licence wizard on one form: the first panel offers a 10-day trial, entry of
' a licence key, or purchase; the second activates the key online or switches to telephone
' activation; the third accepts a code read out by an operator. cmdNext_Click acts on the first
' visible of grp1, grp2 and grp3, and cmdPrev_Click walks back through the same panels. Load reads
' the stored licence and GUID through Licenza to preselect a first-panel option. Each Close call
' is preceded by setting the shared Uscita flag, and the cancel and purchase paths also set
' StoUscendo and clear LicenzaCorretta.
Imports SkeyLicenza

Public Class frmAttivazioneLicenza
    Private Sub optAttivazione_CheckedChanged(sender As Object, e As EventArgs) Handles optAttivazione.CheckedChanged

        Call AbilitaCampiAttivazione(True)

    End Sub

    ''' <summary>
    ''' Shared by the three first-panel option handlers: only the key option enables the licence
    ''' box, and every call empties it, so any change of option discards a typed key.
    ''' </summary>
    Private Sub AbilitaCampiAttivazione(ByVal Abilita As Boolean)

        Me.lblAttivaLicenza.Enabled = Abilita
        Me.txtLicenza.Enabled = Abilita
        Me.txtLicenza.Text = ""

    End Sub

    Private Sub optTipoLicenza10_CheckedChanged(sender As Object, e As EventArgs) Handles optTipoLicenza10.CheckedChanged

        Call AbilitaCampiAttivazione(False)

    End Sub

    Private Sub optAcquista_CheckedChanged(sender As Object, e As EventArgs) Handles optAcquista.CheckedChanged

        Call AbilitaCampiAttivazione(False)

    End Sub

    ''' <summary>
    ''' Panels are tested in the order grp1, grp2, grp3; if none is visible the final Else message
    ''' is shown.
    ''' </summary>
    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click

        Dim Controllo As New Licenza
        Dim stmp As String
        Dim ClientAttivazioni As New Registrazione.ServizioAttivazioniSYTETOR.ServiceSYTETOR
        Dim CodiceAttivazione As String
        Dim CodiceMac As String


        ' 999 is not one of the handled service codes, so if AttivaLicenza raises an error under
        ' On Error Resume Next the assignment is skipped and the Select falls to the unknown-error
        ' case.
        Dim StatoAttivazione As Integer = 999
        Dim CodiceVerificato As Boolean = False
        Dim WAData As DateTime
        Dim ScadUsoWA As DateTime

        Cursor.Current = Cursors.WaitCursor

        If Me.grp1.Visible = True Then
            ' Prima Maschera
            If optTipoLicenza10.Checked = True Then
                ' Creo licenza a 10 GG
                If optTipoLicenza10.Text = "Modalità dimostrativa valida 10 giorni" Then
                    ' The trial is generated only while the option keeps its designer caption;
                    ' when Load has rewritten it to show remaining days, the existing trial
                    ' licence is kept and the form just closes.
                    Call CreaLicenza10GG()
                End If
                Uscita = True
                Cursor.Current = Cursors.Default
                Me.Close()
                Me.Dispose()

            ElseIf optAttivazione.Checked = True Then
                ' Ho già il codice licenza
                Me.grp1.Visible = False
                Me.cmdPrev.Visible = True
                Me.grp2.Visible = True
            ElseIf optAcquista.Checked = True Then
                ' Apro il link per l'acquisto licenza
                Cursor.Current = Cursors.WaitCursor

                ApriLink("https://www.zallafen.example/prodotti/stampaftxml/vetrina.aspx")
                Cursor.Current = Cursors.Default

                StoUscendo = True
                Uscita = True
                LicenzaCorretta = False

                Me.Close()
                Me.Dispose()
            End If
        ElseIf Me.grp2.Visible = True Then
            ' Seconda Maschera
            If optAttivazioneOnline.Checked Then

                Cursor.Current = Cursors.WaitCursor

                ' prova l'attivazione in linea
                ' recupera codice macchina
                On Error Resume Next
                ' On Error Resume Next lets each step continue after a failure, leaving CodiceMac
                ' or CodiceAttivazione unset; the status from the service call then decides the
                ' outcome.
                CodiceMac = Controllo.CodiceMacchinaRilevato
                ' recupera codice casuale
                On Error Resume Next
                CodiceAttivazione = ClientAttivazioni.CodiceAttivazione(CodiceMac, Me.txtLicenza.Text)
                ' attiva la licenza
                On Error Resume Next
                ' The activation window passed to the service runs from now to one year later.
                WAData = DateAdd(DateInterval.Year, 1, Now)
                StatoAttivazione = ClientAttivazioni.AttivaLicenza(CodiceMac, CodiceAttivazione, Me.txtLicenza.Text, Now, WAData, True)
                Select Case StatoAttivazione
                    Case 0
                        ' Even with status 0 the returned code is checked locally by Licenza
                        ' before anything is saved.
                        Controllo.NLicenza = CodiceAttivazione
                        CodiceVerificato = False
                        CodiceVerificato = Controllo.VerificaNumeroLicenza
                        If CodiceVerificato = True Then
                            MsgBox("Licenza attivata correttamente.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
                            ' Saving the typed key as GUID is what Load later uses to tell an
                            ' activated licence from a trial one, which CreaLicenza10GG stores
                            ' without a GUID.
                            Controllo.SalvaGUID(Me.txtLicenza.Text)
                            Controllo.SalvaLicenza(CodiceAttivazione)
                            Uscita = True
                            Me.Close()
                            Me.Dispose()
                        Else
                            MsgBox("La licenza non valida. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text & " Stato 3")
                            ' Every failure status switches the choice to telephone activation, so
                            ' the next click of cmdNext opens the operator panel.
                            Me.optAttivazioneOnline.Checked = False
                            Me.optAttivazioneTel.Checked = True
                        End If
                    Case 1
                        MsgBox("Impossibile attivare la licenza. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text & " Stato 1")
                        Me.optAttivazioneOnline.Checked = False
                        Me.optAttivazioneTel.Checked = True
                    Case 2
                        MsgBox("La licenza già attivata su un altro computer. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text & " Stato 2")
                        Me.optAttivazioneOnline.Checked = False
                        Me.optAttivazioneTel.Checked = True
                    Case 3
                        MsgBox("La licenza non valida. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text & " Stato 3")
                        Me.optAttivazioneOnline.Checked = False
                        Me.optAttivazioneTel.Checked = True
                    Case Else
                        MsgBox("Si è verificato un errore sconosciuto durante l'attivazione. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text & " Stato sconoscito")
                        Me.optAttivazioneOnline.Checked = False
                        Me.optAttivazioneTel.Checked = True
                End Select
                ' Restores normal error handling so later failures in this handler raise again.
                On Error GoTo 0

                Cursor.Current = Cursors.Default
            ElseIf optAttivazioneTel.Checked Then
                ' attivazione telefonica
                Me.cmdPrev.Visible = True
                Me.grp2.Visible = False
                Me.grp3.Visible = True
                ' Shows the key and the detected machine code on the third panel so the user can
                ' read them to the operator.
                Me.lblGUID.Text = Me.txtLicenza.Text
                Me.lblCM.Text = Controllo.CodiceMacchinaRilevato

            End If
        ElseIf Me.grp3.Visible = True Then
            ' Terza masschera
            ' allora l'operatore mi ha comunicato
            Controllo.NLicenza = Me.txtCodiceLicenzaOperatore.Text
            ' The operator's code is saved only when Licenza verifies it; an invalid code leaves
            ' the third panel open for another try.
            If (Controllo.VerificaNumeroLicenza = False) Then
                Cursor.Current = Cursors.Default
                MsgBox("Licenza NON valida.", MsgBoxStyle.Critical, Me.Text)
            Else
                ' salva licenza
                Controllo.NLicenza = Me.txtCodiceLicenzaOperatore.Text
                Controllo.SalvaLicenza(Me.txtCodiceLicenzaOperatore.Text)
                Cursor.Current = Cursors.Default
                MsgBox("Codice licenza attivato.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                Uscita = True
                Me.Close()
                Me.Dispose()
            End If


        Else
            MsgBox("Terzo IF")
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmAttivazioneLicenza_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Recupero licenza dalleimpostazioni
        Dim NLicenza As String
        Dim GUID As String
        Dim Controllo As New Licenza
        Dim DataScadenza As Date

        StoUscendo = False

        ' A stored licence with no GUID is treated as a trial, a stored GUID is prefilled for
        ' activation, and with no licence purchase is preselected.
        NLicenza = Controllo.RecuperaLicenza
        GUID = Controllo.RecuperaGUID

        If NLicenza <> "" Then
            ' licenza presente
            If GUID = "" Then
                ' Licenza 10 gg scaduta???
                Controllo.NLicenza = NLicenza
                Call Controllo.ControlloLicenza()
                If Controllo.RestuisciM10GG = True Then
                    ' valuta se licenza 10 GG ancora valida
                    DataScadenza = Controllo.RestituiscimDataScadenza
                    Dim G As Int16
                    ' G counts day boundaries from now to ten days after the stored date; a date
                    ' three days ago gives 7 and the caption shows 8 days. Values outside 0 to 10
                    ' mean the trial has run out or the stored date lies in the future.
                    G = DateDiff(DateInterval.Day, Now(), DateAdd(DateInterval.Day, 10, DataScadenza))
                    If G < 0 Or G > 10 Then
                        ' licenza 10GG ormai scaduta
                        G = 0
                        optTipoLicenza10.Enabled = False
                        optTipoLicenza10.Text = "Periodo di valutazione prodotto scaduta."
                    Else
                        optTipoLicenza10.Text = "Continua valutazione prodotto.  Scadenza tra " & G + 1 & " giorni."
                    End If
                    optAttivazione.Checked = False
                    optTipoLicenza10.Checked = False
                    optAcquista.Checked = True
                End If

                ' The enabled state left by the block above decides the final selection,
                ' overriding the purchase choice made inside it.
                If optTipoLicenza10.Enabled = True Then
                    optAttivazione.Checked = False
                    optAcquista.Checked = False
                    optTipoLicenza10.Checked = True
                Else
                    optAttivazione.Checked = False
                    optTipoLicenza10.Checked = False
                    optAcquista.Checked = True

                End If
            Else
                txtLicenza.Text = GUID
                optAcquista.Checked = False
                optTipoLicenza10.Checked = False
                optAttivazione.Checked = True

            End If
        Else
            ' nessuna licenza inserita
            optAttivazione.Checked = False
            optTipoLicenza10.Checked = False
            optAcquista.Checked = True

        End If
    End Sub


    ''' <summary>
    ''' Builds the trial licence from a fixed six-digit prefix, a stored first-use date, the tail of
    ''' the decimal machine code and a constant, adds them as numbers and saves the hex form through
    ''' Licenza.
    ''' </summary>
    Private Sub CreaLicenza10GG()
        ' Crea licenza da 10 giorni
        ' 9110000500009101000100290612049
        Dim i As Integer
        Dim Licenza As String = ""
        Dim Licenza10GGHex As String
        Dim Licenza10GGDec As String
        Dim CodiceMacchinaD As String
        Dim DataAttuale As String

        Dim GG(15) As String
        Dim SottoLicenza As String
        Dim BaseData As Integer
        Dim SottoLicenzaHex As String

        Dim Salva10GG As New Licenza

        ' Only slots 1 to 6 are read below, giving the prefix 919999.
        For i = 1 To 14
            GG(i) = "9"
        Next
        GG(2) = "1"

        ' attenzione che dopo il 11-04-2021 The Date next day was roll over to 01-01-1970.
        'Do not save the date in date field. Instead, save the number of days from 7-Dec-1979. 
        'When you read back the value, retrieve it as integer, add to the 7-Dec-1979 constant, 
        'then convert to date value.

        ' nuova metodologia 4/3/2024
        ' BaseData

        DataAttuale = GetSetting("SYTETOR", "Costanti", "DA", "")
        ' The date is written only when the setting is missing, so every later trial licence
        ' reuses the first-use date. It is stored as ddmm followed by the year plus 1979,
        ' concatenated and converted to a number, which drops a leading zero of the day.
        If Len(DataAttuale) = 0 Then
            ' estrapola data attuale in data convenzionale
            BaseData = Format(Now.Day, "00") & Format(Now.Month, "00") & CStr(CDbl(Format(Now.Year, "0000")) + 1979)
            SaveSetting("SYTETOR", "Costanti", "DA", BaseData)
        End If
        DataAttuale = GetSetting("SYTETOR", "Costanti", "DA", "")
        ' recupera la data giusta
        If IsNumeric(DataAttuale) Then
            ' Subtracting 1979 from the whole number changes only the last four digits, giving
            ' back ddmmyyyy; the eight-zero format restores a dropped leading zero before day,
            ' month and year are cut out. CDate reads that text in the current culture, and
            ' FormatDateTime plus removing slashes turns it back into a digit string.
            BaseData = CInt(DataAttuale) - 1979
            DataAttuale = Replace(FormatDateTime(CDate(Mid(Format(BaseData, "00000000"), 1, 2) & "/" & Mid(Format(BaseData, "00000000"), 3, 2) & "/" & Mid(Format(BaseData, "00000000"), 5, 4))),
                     "/", "")
        End If

        SottoLicenza = ""
        For i = 1 To 6
            SottoLicenza = SottoLicenza & GG(i)
        Next
        SottoLicenza = SottoLicenza & DataAttuale

        ' recupero codice macchina

        CodiceMacchinaD = Salva10GG.CodiceMacchinaRilevato
        ' The machine code is turned into decimal digits; its last 14 are kept and padded on the
        ' right with zeros when shorter.
        CodiceMacchinaD = Hex2Dec(CodiceMacchinaD)
        SottoLicenzaHex = Strings.Right(CodiceMacchinaD, 14)
        For i = 1 To 14 - Len(SottoLicenzaHex)
            SottoLicenzaHex = SottoLicenzaHex & "0"
        Next

        ' The three parts are added as numbers, not concatenated, and Hex then renders the sum.
        Licenza10GGDec = CStr(CDbl(SottoLicenzaHex) + CDbl(SottoLicenza) + 12021971)


        Licenza10GGHex = Hex(Licenza10GGDec)

        Salva10GG.NLicenza = Licenza10GGHex
        Salva10GG.SalvaLicenza(Licenza10GGHex)

    End Sub

    ''' <summary>
    ''' Converts an uppercase hex string digit by digit: each step multiplies by 16 and adds the
    ''' digit's position in the lookup string minus one, so 1F gives 1 then 31. A character not in
    ''' that string, including a lowercase letter, adds -1.
    ''' </summary>
    Private Function Hex2Dec(ByVal numero As Object) As String
        Dim x
        Dim MHex2Dec As Object = 0
        Dim digito
        For x = 1 To Len(numero)
            MHex2Dec = MHex2Dec * 16
            digito = Mid$(CStr(numero), x, 1)
            MHex2Dec = MHex2Dec + InStr("0123456789ABCDEF", digito) - 1
        Next
        Hex2Dec = MHex2Dec
    End Function

    ''' <summary>
    ''' Back steps grp3 to grp2 and grp2 to grp1, hiding the button again on the first panel.
    ''' </summary>
    Private Sub cmdPrev_Click(sender As Object, e As EventArgs) Handles cmdPrev.Click
        ' cmd indietro
        If Me.grp3.Visible = True Then
            Me.grp3.Visible = False
            Me.grp1.Visible = False
            Me.grp2.Visible = True
        ElseIf Me.grp2.Visible = True Then
            Me.grp3.Visible = False
            Me.cmdPrev.Visible = False
            Me.grp1.Visible = True
            Me.grp2.Visible = False
        End If
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        ' Cancel sets the same flags as the purchase path, marking the licence as not correct.
        StoUscendo = True
        Uscita = True
        LicenzaCorretta = False
        Me.Close()
        Me.Dispose()
    End Sub
End Class
