<?xml version="1.0" encoding="UTF-8"?>
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform" xmlns:a="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2" exclude-result-prefixes="a">
  <xsl:output method="html" encoding="UTF-8" indent="yes"/>

  <xsl:template match="/">
    <html>
      <head>
        <title>Fattura elettronica</title>
        <style>
          body { font-family: Arial, sans-serif; font-size: 12px; }
          table { border-collapse: collapse; width: 100%; margin-bottom: 10px; }
          th, td { border: 1px solid #999; padding: 3px; text-align: left; vertical-align: top; }
          th { background: #ddd; }
          td.n { text-align: right; }
          .body + .body { page-break-before: always; }
        </style>
      </head>
      <body>
        <xsl:apply-templates select="a:FatturaElettronica"/>
      </body>
    </html>
  </xsl:template>

  <xsl:template match="a:FatturaElettronica">
    <xsl:variable name="h" select="FatturaElettronicaHeader"/>
    <xsl:for-each select="FatturaElettronicaBody">
      <div class="body">
        <h2>Fattura verso la Pubblica Amministrazione</h2>
        <table>
          <tr><th>Cedente/prestatore</th><th>Cessionario/committente</th></tr>
          <tr>
            <td><xsl:apply-templates select="$h/CedentePrestatore/DatiAnagrafici"/></td>
            <td><xsl:apply-templates select="$h/CessionarioCommittente/DatiAnagrafici"/></td>
          </tr>
        </table>
        <xsl:apply-templates select="DatiGenerali/DatiGeneraliDocumento"/>
        <xsl:apply-templates select="DatiBeniServizi"/>
        <xsl:apply-templates select="DatiPagamento"/>
      </div>
    </xsl:for-each>
  </xsl:template>

  <xsl:template match="DatiAnagrafici">
    <b><xsl:value-of select="normalize-space(concat(Anagrafica/Denominazione, ' ', Anagrafica/Nome, ' ', Anagrafica/Cognome))"/></b><br/>
    <xsl:if test="IdFiscaleIVA">Partita IVA: <xsl:value-of select="concat(IdFiscaleIVA/IdPaese, IdFiscaleIVA/IdCodice)"/><br/></xsl:if>
    <xsl:if test="CodiceFiscale">Codice fiscale: <xsl:value-of select="CodiceFiscale"/></xsl:if>
  </xsl:template>

  <xsl:template match="DatiGeneraliDocumento">
    <table>
      <tr><th>Tipo documento</th><th>Numero</th><th>Data</th><th>Totale documento</th></tr>
      <tr>
        <td><xsl:value-of select="TipoDocumento"/></td>
        <td><xsl:value-of select="Numero"/></td>
        <td><xsl:call-template name="data"><xsl:with-param name="d" select="Data"/></xsl:call-template></td>
        <td class="n"><xsl:value-of select="ImportoTotaleDocumento"/>&#160;<xsl:value-of select="Divisa"/></td>
      </tr>
    </table>
  </xsl:template>

  <xsl:template match="DatiBeniServizi">
    <table>
      <tr><th>Nr.</th><th>Descrizione</th><th>Quantità</th><th>Prezzo unitario</th><th>Prezzo totale</th><th>IVA %</th></tr>
      <xsl:for-each select="DettaglioLinee">
        <tr>
          <td><xsl:value-of select="NumeroLinea"/></td>
          <td><xsl:value-of select="Descrizione"/></td>
          <td class="n"><xsl:value-of select="Quantita"/></td>
          <td class="n"><xsl:value-of select="PrezzoUnitario"/></td>
          <td class="n"><xsl:value-of select="PrezzoTotale"/></td>
          <td class="n"><xsl:value-of select="AliquotaIVA"/>&#160;<xsl:value-of select="Natura"/></td>
        </tr>
      </xsl:for-each>
    </table>
    <table>
      <tr><th>Aliquota IVA</th><th>Natura</th><th>Imponibile</th><th>Imposta</th></tr>
      <xsl:for-each select="DatiRiepilogo">
        <tr>
          <td class="n"><xsl:value-of select="AliquotaIVA"/></td>
          <td><xsl:value-of select="Natura"/></td>
          <td class="n"><xsl:value-of select="ImponibileImporto"/></td>
          <td class="n"><xsl:value-of select="Imposta"/></td>
        </tr>
      </xsl:for-each>
    </table>
  </xsl:template>

  <xsl:template match="DatiPagamento">
    <table>
      <tr><th>Condizioni di pagamento</th><th>Modalità</th><th>Scadenza</th><th>Importo</th></tr>
      <xsl:for-each select="DettaglioPagamento">
        <tr>
          <td><xsl:value-of select="../CondizioniPagamento"/></td>
          <td><xsl:value-of select="ModalitaPagamento"/></td>
          <td><xsl:call-template name="data"><xsl:with-param name="d" select="DataScadenzaPagamento"/></xsl:call-template></td>
          <td class="n"><xsl:value-of select="ImportoPagamento"/></td>
        </tr>
      </xsl:for-each>
    </table>
  </xsl:template>

  <xsl:template name="data">
    <xsl:param name="d"/>
    <xsl:if test="$d"><xsl:value-of select="concat(substring($d, 9, 2), '/', substring($d, 6, 2), '/', substring($d, 1, 4))"/></xsl:if>
  </xsl:template>
</xsl:stylesheet>
