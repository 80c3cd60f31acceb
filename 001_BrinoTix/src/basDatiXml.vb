Imports System.Xml

Module basDatiXml

    ''' <summary>
    ''' File dati dei prodotti: %ProgramData%\WelvaNor\Prodotti.xml, una sezione per prodotto.
    ''' </summary>
    Public ReadOnly Property NomeFileDatiXml As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "WelvaNor", "Prodotti.xml")
        End Get
    End Property

    ''' <summary>
    ''' Testo dell'elemento Chiave dentro l'elemento Sezione; "" se manca il file, la sezione o la chiave.
    ''' </summary>
    Public Function LeggiDatoXml(ByVal Sezione As String, ByVal Chiave As String) As String
        LeggiDatoXml = ""
        If Not IO.File.Exists(NomeFileDatiXml) Then Exit Function
        Dim Documento As New XmlDocument
        Documento.Load(NomeFileDatiXml)
        For Each Nodo As XmlNode In Documento.GetElementsByTagName(Sezione)
            Dim Elemento As XmlNode = Nodo.Item(Chiave)
            If Elemento IsNot Nothing Then Return Elemento.InnerText
        Next
    End Function

End Module
