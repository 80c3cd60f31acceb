<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Chiude dai test le finestre modali: un Timer cerca la finestra aperta del tipo dato e le applica l'azione.
''' </summary>
Module Aiuto

    Public Sub QuandoAperta(ByVal NomeTipo As String, ByVal Azione As Action(Of Form))
        Dim Orologio As New Timer With {.Interval = 100}
        AddHandler Orologio.Tick,
            Sub()
                For Each Finestra As Form In Application.OpenForms
                    If Finestra.GetType().Name = NomeTipo AndAlso Finestra.Visible Then
                        Orologio.Stop()
                        Orologio.Dispose()
                        Azione(Finestra)
                        Exit For
                    End If
                Next
            End Sub
        Orologio.Start()
    End Sub

    Public Function Controllo(Of T As Control)(ByVal Finestra As Control, ByVal Nome As String) As T
        Return CType(Finestra.Controls.Find(Nome, True)(0), T)
    End Function

End Module
