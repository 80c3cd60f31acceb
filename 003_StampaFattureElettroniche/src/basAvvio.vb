''' <summary>
''' Enables visual styles, calls PrimoControlloLicenza then LanciaLogDiAccesso, then runs frmElenco
''' as the main form.
''' </summary>
Module basAvvio

    Public Sub Main()
        Application.EnableVisualStyles()
        PrimoControlloLicenza()
        LanciaLogDiAccesso()
        Application.Run(New frmElenco)
    End Sub

End Module
