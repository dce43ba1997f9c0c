<?xml version="1.0" encoding="utf-8"?>
<!-- The view of news.xml: the channel's title and description, then each item's title as a link. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:template match="/rss/channel">
    <html>
      <body>
        <h1><xsl:value-of select="title" /></h1>
        <p><xsl:value-of select="description" /></p>
        <ul>
          <xsl:for-each select="item">
            <li><a href="{link}"><xsl:value-of select="title" /></a></li>
          </xsl:for-each>
        </ul>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
