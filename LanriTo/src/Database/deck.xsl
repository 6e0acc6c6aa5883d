<?xml version="1.0" encoding="utf-8"?>
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8" />
  <xsl:template match="/Deck">
    <html>
      <head><title>Deck</title></head>
      <body>
        <xsl:for-each select="Cards/DeckCard[not(Side=preceding-sibling::DeckCard/Side)]">
          <xsl:variable name="side" select="Side" />
          <h2><xsl:value-of select="$side" /></h2>
          <table>
            <xsl:for-each select="../DeckCard[Side=$side]">
              <tr><td><xsl:value-of select="Quantity" />x</td><td><xsl:value-of select="Name" /></td><td><xsl:value-of select="CardType" /></td></tr>
            </xsl:for-each>
          </table>
        </xsl:for-each>
        <h2>Notes</h2>
        <pre><xsl:value-of select="DeckNotes" /></pre>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
