<?xml version="1.0" encoding="UTF-8"?>
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform" xmlns:a="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2" exclude-result-prefixes="a">
  <xsl:output method="html" encoding="UTF-8" indent="yes"/>

  <xsl:template match="/">
    <html>
      <head>
        <title>Fattura elettronica</title>
        <style>
          body { font-family: Verdana, sans-serif; font-size: 11px; color: #222; }
          .doc { width: 100%; margin-bottom: 30px; }
          .doc + .doc { page-break-before: always; }
          .testa { background: #2a5d8f; color: #fff; padding: 6px 10px; font-size: 15px; }
          .parti { width: 100%; border-spacing: 10px 6px; }
          .parti td { width: 50%; border: 1px solid #2a5d8f; border-radius: 4px; padding: 6px; vertical-align: top; }
          .etichetta { color: #2a5d8f; font-size: 9px; text-transform: uppercase; }
          .griglia { width: 100%; border-collapse: collapse; margin-top: 8px; }
          .griglia th { border-bottom: 2px solid #2a5d8f; color: #2a5d8f; text-align: left; padding: 3px; }
          .griglia td { border-bottom: 1px solid #ccc; padding: 3px; }
          .griglia .n { text-align: right; }
          .totale { text-align: right; font-size: 15px; font-weight: bold; margin-top: 8px; }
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
      <xsl:variable name="g" select="DatiGenerali/DatiGeneraliDocumento"/>
      <div class="doc">
        <div class="testa">
          Documento <xsl:value-of select="$g/TipoDocumento"/> n. <b><xsl:value-of select="$g/Numero"/></b>
          del <b><xsl:call-template name="data"><xsl:with-param name="d" select="$g/Data"/></xsl:call-template></b>
        </div>
        <table class="parti">
          <tr>
            <td><div class="etichetta">Cedente / prestatore</div><xsl:apply-templates select="$h/CedentePrestatore/DatiAnagrafici"/></td>
            <td><div class="etichetta">Cessionario / committente</div><xsl:apply-templates select="$h/CessionarioCommittente/DatiAnagrafici"/></td>
          </tr>
        </table>
        <table class="griglia">
          <tr><th>#</th><th>Descrizione</th><th class="n">Q.tà</th><th class="n">Prezzo</th><th class="n">Importo</th><th class="n">IVA</th></tr>
          <xsl:for-each select="DatiBeniServizi/DettaglioLinee">
            <tr>
              <td><xsl:value-of select="NumeroLinea"/></td>
              <td><xsl:value-of select="Descrizione"/></td>
              <td class="n"><xsl:value-of select="Quantita"/></td>
              <td class="n"><xsl:value-of select="PrezzoUnitario"/></td>
              <td class="n"><xsl:value-of select="PrezzoTotale"/></td>
              <td class="n"><xsl:value-of select="AliquotaIVA"/>% <xsl:value-of select="Natura"/></td>
            </tr>
          </xsl:for-each>
        </table>
        <table class="griglia">
          <tr><th>Riepilogo IVA</th><th>Natura</th><th class="n">Imponibile</th><th class="n">Imposta</th></tr>
          <xsl:for-each select="DatiBeniServizi/DatiRiepilogo">
            <tr>
              <td><xsl:value-of select="AliquotaIVA"/>%</td>
              <td><xsl:value-of select="Natura"/></td>
              <td class="n"><xsl:value-of select="ImponibileImporto"/></td>
              <td class="n"><xsl:value-of select="Imposta"/></td>
            </tr>
          </xsl:for-each>
        </table>
        <div class="totale">Totale documento <xsl:value-of select="$g/Divisa"/>&#160;<xsl:value-of select="$g/ImportoTotaleDocumento"/></div>
        <xsl:if test="DatiPagamento">
          <table class="griglia">
            <tr><th>Pagamento</th><th>Modalità</th><th>Scadenza</th><th class="n">Importo</th></tr>
            <xsl:for-each select="DatiPagamento/DettaglioPagamento">
              <tr>
                <td><xsl:value-of select="../CondizioniPagamento"/></td>
                <td><xsl:value-of select="ModalitaPagamento"/></td>
                <td><xsl:call-template name="data"><xsl:with-param name="d" select="DataScadenzaPagamento"/></xsl:call-template></td>
                <td class="n"><xsl:value-of select="ImportoPagamento"/></td>
              </tr>
            </xsl:for-each>
          </table>
        </xsl:if>
      </div>
    </xsl:for-each>
  </xsl:template>

  <xsl:template match="DatiAnagrafici">
    <b><xsl:value-of select="normalize-space(concat(Anagrafica/Denominazione, ' ', Anagrafica/Nome, ' ', Anagrafica/Cognome))"/></b><br/>
    <xsl:if test="IdFiscaleIVA">P.IVA <xsl:value-of select="concat(IdFiscaleIVA/IdPaese, IdFiscaleIVA/IdCodice)"/><br/></xsl:if>
    <xsl:if test="CodiceFiscale">C.F. <xsl:value-of select="CodiceFiscale"/></xsl:if>
  </xsl:template>

  <xsl:template name="data">
    <xsl:param name="d"/>
    <xsl:if test="$d"><xsl:value-of select="concat(substring($d, 9, 2), '/', substring($d, 6, 2), '/', substring($d, 1, 4))"/></xsl:if>
  </xsl:template>
</xsl:stylesheet>
