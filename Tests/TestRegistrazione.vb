''' <summary>
''' Drives the licence registration wizard the way a user would, through its forms and controls
''' found by name. Avvio starts the check, which must leave exactly one activation form open, and
''' runs the test's action on that form. It then pumps the message loop until the check reports it
''' has finished, or until 20 seconds have passed. Each test begins with Pulisci("SYTETOR"), and the
''' 10-day test depends on its three starts running in order: the first creates the trial, the
''' second continues it, and the third exits.
''' </summary>
Public Class TestRegistrazione

    ''' <summary>
    ''' Come PrimoControlloLicenza: avvia il controllo, fa agire la procedura guidata e attende la fine.
    ''' </summary>
    Private Shared Function Avvio(ByVal Azione As Action(Of Form)) As Registrazione.clsRegistrazione
        Dim C As New Registrazione.clsRegistrazione
        ' The deadline is taken before the check starts, so the 20 seconds also cover the time the
        ' action itself takes.
        Dim Limite As Date = Now.AddSeconds(20)
        C.ControlloAttivazione(False)
        ' Single throws if the check left no activation form open, or more than one.
        Azione(Application.OpenForms.OfType(Of Registrazione.frmAttivazioneLicenza).Single())
        Do Until C.FinitoAttivazione OrElse Now > Limite
            ' DoEvents lets the wizard's events run on this thread. If the deadline passes first,
            ' the assertion below fails instead of the test hanging.
            Application.DoEvents()
        Loop
        Assert.True(C.FinitoAttivazione)
        Return C
    End Function

    <Fact>
    Public Sub SenzaLicenzaAbbonamentoScaduto()
        Pulisci("SYTETOR")
        Dim L As New SkeyLicenza.Licenza
        L.ControlloLicenza()
        ' With no licence stored, the expiry date reads as Date.MinValue.
        Assert.Equal(Date.MinValue, L.RestituiscimDataScadenza)

        Dim Rinnovo As New Registrazione.frmRinnovoLicenza
        Rinnovo.Show()
        Assert.Contains("è scaduto", Controllo(Of Label)(Rinnovo, "lblMessaggio").Text)
        Rinnovo.Close()
    End Sub

    <Fact>
    Public Sub ProvaDi10GiorniSalvataContinuataEdEsci()
        Pulisci("SYTETOR")
        Dim C = Avvio(Sub(f)
                          Controllo(Of RadioButton)(f, "optTipoLicenza10").Checked = True
                          Controllo(Of Button)(f, "cmdNext").PerformClick()
                      End Sub)
        Assert.True(C.PresenzaLicenza)
        Dim L As New SkeyLicenza.Licenza
        ' The stored code must be a hex string, because the second start parses it in base 16.
        Dim Codice As String = L.RecuperaLicenza
        L.ControlloLicenza()
        Assert.True(L.RestuisciM10GG)
        ' After the trial is chosen, the licence read back reports the 10-day mode and an expiry
        ' date of today.
        Assert.Equal(Today, L.RestituiscimDataScadenza)

        ' Secondo avvio: per telefono un codice non esadecimale o senza data è rifiutato, poi si continua la prova.
        ' Il codice più 50000000 porta il giorno oltre 50.
        C = Avvio(Sub(f)
                      Assert.StartsWith("Continua valutazione prodotto", Controllo(Of RadioButton)(f, "optTipoLicenza10").Text)
                      Controllo(Of RadioButton)(f, "optAttivazione").Checked = True
                      Controllo(Of Button)(f, "cmdNext").PerformClick()
                      Controllo(Of RadioButton)(f, "optAttivazioneTel").Checked = True
                      Controllo(Of Button)(f, "cmdNext").PerformClick()
                      ' The first wrong code is not hex at all. The second is the saved code plus
                      ' 50000000 (hex 2FAF080), written back as hex; for a code of "1000" (4096)
                      ' it would be "2FB0080". Convert.ToInt64 throws if Codice is not valid hex.
                      For Each Errato As String In {"XYZ", Hex(Convert.ToInt64(Codice, 16) + 50000000)}
                          Controllo(Of TextBox)(f, "txtCodiceLicenzaOperatore").Text = Errato
                          ' The handler is registered before each click, so it is in place when
                          ' the rejection message appears. Closing that message lets the wizard go
                          ' on.
                          QuandoAperta("MessageBoxForm", Sub(m) m.Close())
                          Controllo(Of Button)(f, "cmdNext").PerformClick()
                          ' grp3 still being visible means the wizard stayed on the phone-code
                          ' step after the rejection.
                          Assert.True(Controllo(Of GroupBox)(f, "grp3").Visible)
                      Next
                      ' Two steps back return to the first page, where the trial can be continued.
                      Controllo(Of Button)(f, "cmdPrev").PerformClick()
                      Controllo(Of Button)(f, "cmdPrev").PerformClick()
                      Controllo(Of RadioButton)(f, "optTipoLicenza10").Checked = True
                      Controllo(Of Button)(f, "cmdNext").PerformClick()
                  End Sub)
        ' The rejected codes and the continued trial leave the stored code unchanged.
        Assert.Equal(Codice, L.RecuperaLicenza)
        Assert.True(C.PresenzaLicenza)

        C = Avvio(Sub(f) Controllo(Of Button)(f, "cmdExit").PerformClick())
        ' Leaving with cmdExit gives no licence for this start, even though the trial code is
        ' still stored.
        Assert.False(C.PresenzaLicenza)
    End Sub

    ''' <summary>
    ''' L'acquisto apre l'indirizzo con stubs/rundll32.exe, che ApriLink trova nel PATH; senza DISPLAY
    ''' non si apre nulla.
    ''' </summary>
    <Fact>
    Public Sub AcquistaLicenzaChiudeSenzaLicenza()
        Pulisci("SYTETOR")
        ' PATH and DISPLAY are saved before the wizard runs, so that Finally can restore them even
        ' if Avvio's assertion fails.
        Dim Percorso As String = Environment.GetEnvironmentVariable("PATH")
        Dim Schermo As String = Environment.GetEnvironmentVariable("DISPLAY")
        Try
            Dim C = Avvio(Sub(f)
                              ' The stubs folder is put first in PATH, so it is searched before
                              ' the real system folders.
                              Environment.SetEnvironmentVariable("PATH", CartellaStubs & IO.Path.PathSeparator & Percorso)
                              ' Setting the variable to Nothing removes it from the process
                              ' environment.
                              Environment.SetEnvironmentVariable("DISPLAY", Nothing)
                              Controllo(Of RadioButton)(f, "optAcquista").Checked = True
                              Controllo(Of Button)(f, "cmdNext").PerformClick()
                          End Sub)
            Assert.False(C.PresenzaLicenza)
        Finally
            Environment.SetEnvironmentVariable("PATH", Percorso)
            Environment.SetEnvironmentVariable("DISPLAY", Schermo)
        End Try
        ' Choosing to buy stores no licence code, so reading the licence back gives an empty
        ' string.
        Assert.Equal("", New SkeyLicenza.Licenza().RecuperaLicenza)
    End Sub

End Class
