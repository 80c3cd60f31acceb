Imports System.Xml.Schema
Imports System.Xml.Serialization

' Classi di una fattura FatturaPA 1.2 lette con XmlSerializer: solo gli elementi che il programma
' usa, gli altri vengono saltati. La radice sta nel namespace, gli elementi figli no. I codici
' (TipoDocumento, Natura, ModalitaPagamento...) sono testo, così un codice nuovo si carica lo stesso.

<XmlType([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2"),
 XmlRoot("FatturaElettronica", [Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2", IsNullable:=False)>
Partial Public Class FatturaElettronicaType
    ''' <summary>
    ''' A single header per file; if it is missing the property stays Nothing.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property FatturaElettronicaHeader As FatturaElettronicaHeaderType
    ''' <summary>
    ''' Each FatturaElettronicaBody element, with no wrapper, becomes one array entry. A file
    ''' holding several documents therefore gives several entries, as B does with 45/PA and 46/PA.
    ''' </summary>
    <XmlElement("FatturaElettronicaBody", Form:=XmlSchemaForm.Unqualified)> Public Property FatturaElettronicaBody As FatturaElettronicaBodyType()
End Class

Partial Public Class FatturaElettronicaHeaderType
    ''' <summary>
    ''' Of the transmission data only FormatoTrasmissione is mapped, shown in the list as values
    ''' such as FPR12.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property DatiTrasmissione As DatiTrasmissioneType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property CedentePrestatore As CedentePrestatoreType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property CessionarioCommittente As CessionarioCommittenteType
End Class

Partial Public Class DatiTrasmissioneType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property FormatoTrasmissione As String
End Class

Partial Public Class CedentePrestatoreType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property DatiAnagrafici As DatiAnagraficiType
End Class

Partial Public Class CessionarioCommittenteType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property DatiAnagrafici As DatiAnagraficiType
End Class

Partial Public Class DatiAnagraficiType
    ''' <summary>
    ''' IdFiscaleIVA may be absent, as for a buyer known only by tax code; it then stays Nothing
    ''' while CodiceFiscale is filled.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property IdFiscaleIVA As IdFiscaleType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property CodiceFiscale As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property Anagrafica As AnagraficaType
End Class

Partial Public Class IdFiscaleType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property IdCodice As String
End Class

' Denominazione, oppure Nome e Cognome nell'ordine del file; ItemsElementName dice quale è quale.
Partial Public Class AnagraficaType
    ''' <summary>
    ''' Cognome, Denominazione and Nome all land in Items in file order. XmlChoiceIdentifier pairs
    ''' each entry, by index, with the element name stored in ItemsElementName.
    ''' </summary>
    <XmlElement("Cognome", GetType(String), Form:=XmlSchemaForm.Unqualified),
     XmlElement("Denominazione", GetType(String), Form:=XmlSchemaForm.Unqualified),
     XmlElement("Nome", GetType(String), Form:=XmlSchemaForm.Unqualified),
     XmlChoiceIdentifier("ItemsElementName")>
    Public Property Items As String()
    ''' <summary>
    ''' Ignored as an element; the serializer fills it from the choice while reading Items.
    ''' </summary>
    <XmlIgnore> Public Property ItemsElementName As ItemsChoiceType()
End Class

''' <summary>
''' Used only to tell the choice apart, so it is left out of any generated schema.
''' </summary>
<XmlType(IncludeInSchema:=False)>
Public Enum ItemsChoiceType
    ''' <summary>
    ''' The member names must match the element names above exactly; a renamed member breaks the
    ''' pairing.
    ''' </summary>
    Cognome
    Denominazione
    Nome
End Enum

Partial Public Class FatturaElettronicaBodyType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property DatiGenerali As DatiGeneraliType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property DatiBeniServizi As DatiBeniServiziType
    ''' <summary>
    ''' Repeated DatiPagamento elements become an array, one entry per payment block.
    ''' </summary>
    <XmlElement("DatiPagamento", Form:=XmlSchemaForm.Unqualified)> Public Property DatiPagamento As DatiPagamentoType()
    ''' <summary>
    ''' Each attachment of the body becomes one array entry.
    ''' </summary>
    <XmlElement("Allegati", Form:=XmlSchemaForm.Unqualified)> Public Property Allegati As AllegatiType()
End Class

Partial Public Class DatiGeneraliType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property DatiGeneraliDocumento As DatiGeneraliDocumentoType
End Class

Partial Public Class DatiGeneraliDocumentoType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property TipoDocumento As String
    ''' <summary>
    ''' Read as an xs:date, year-month-day with no time; a missing element leaves the default date.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")> Public Property Data As Date
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property Numero As String
    ''' <summary>
    ''' Amounts use XML decimal syntax with a dot. Text that isn't a valid decimal makes the whole
    ''' file fail to load.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property ImportoTotaleDocumento As Decimal
End Class

Partial Public Class DatiBeniServiziType
    <XmlElement("DettaglioLinee", Form:=XmlSchemaForm.Unqualified)> Public Property DettaglioLinee As DettaglioLineeType()
    <XmlElement("DatiRiepilogo", Form:=XmlSchemaForm.Unqualified)> Public Property DatiRiepilogo As DatiRiepilogoType()
End Class

Partial Public Class DettaglioLineeType
    ''' <summary>
    ''' xs:integer has no size limit, so the line number is kept as text.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="integer")> Public Property NumeroLinea As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property Descrizione As String
    ''' <summary>
    ''' Quantity is optional; without it the value stays 0.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property Quantita As Decimal
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property PrezzoTotale As Decimal
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property AliquotaIVA As Decimal
End Class

Partial Public Class DatiRiepilogoType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property AliquotaIVA As Decimal
    ''' <summary>
    ''' Filled when the rate is zero, as in the 0,00 row with N2.1; otherwise it stays Nothing.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property Natura As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property ImponibileImporto As Decimal
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property Imposta As Decimal
End Class

Partial Public Class DatiPagamentoType
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property CondizioniPagamento As String
    ''' <summary>
    ''' One entry per instalment, each with its own mode, due date and amount.
    ''' </summary>
    <XmlElement("DettaglioPagamento", Form:=XmlSchemaForm.Unqualified)> Public Property DettaglioPagamento As DettaglioPagamentoType()
End Class

' Senza DataScadenzaPagamento resta la data vuota (anno 1), che l'elenco non mostra.
Partial Public Class DettaglioPagamentoType
    ''' <summary>
    ''' Kept as text; a code the list doesn't recognise, such as MP99, leaves its cell empty.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property ModalitaPagamento As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")> Public Property DataScadenzaPagamento As Date
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property ImportoPagamento As Decimal
End Class

Partial Public Class AllegatiType
    ''' <summary>
    ''' The name under which the attachment appears in the list and is written to TEMP when opened.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property NomeAttachment As String
    ''' <summary>
    ''' Decoded from base64 while loading, so the whole attachment is held in memory.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="base64Binary")> Public Property Attachment As Byte()
End Class
