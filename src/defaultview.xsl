<?xml version="1.0"?>
<!-- Detail view of a case file: every case with all its fields. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:template match="/CASES">
    <html>
      <head><title>Test Case Detail Report</title></head>
      <body>
        <h1>Test Case Detail Report</h1>
        <xsl:for-each select="TESTCASE">
          <h2><xsl:value-of select="@ID"/> - <xsl:value-of select="@name"/></h2>
          <p><b>Owner: </b><xsl:value-of select="OWNER"/></p>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'Description'"/><xsl:with-param name="text" select="DESCRIPTION"/></xsl:call-template>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'Function'"/><xsl:with-param name="text" select="FUNCTIONTEST"/></xsl:call-template>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'Environment'"/><xsl:with-param name="text" select="ENVIRONMENT"/></xsl:call-template>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'Desired Results'"/><xsl:with-param name="text" select="DESIREDRESULTS"/></xsl:call-template>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'Test Setup'"/><xsl:with-param name="text" select="TESTSETUP"/></xsl:call-template>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'Test Execution'"/><xsl:with-param name="text" select="TESTEXECUTION"/></xsl:call-template>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'Last Test Result'"/><xsl:with-param name="text" select="TESTRESULT"/></xsl:call-template>
          <xsl:call-template name="field"><xsl:with-param name="title" select="'History'"/><xsl:with-param name="text" select="HISTORY"/></xsl:call-template>
          <hr/>
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>

  <xsl:template name="field">
    <xsl:param name="title"/>
    <xsl:param name="text"/>
    <h3><xsl:value-of select="$title"/></h3>
    <p><xsl:call-template name="lines"><xsl:with-param name="text" select="string($text)"/></xsl:call-template></p>
  </xsl:template>

  <!-- The editor stores each line break as the text "<BR>". -->
  <xsl:template name="lines">
    <xsl:param name="text"/>
    <xsl:choose>
      <xsl:when test="contains($text, '&lt;BR&gt;')">
        <xsl:value-of select="substring-before($text, '&lt;BR&gt;')"/><br/>
        <xsl:call-template name="lines"><xsl:with-param name="text" select="substring-after($text, '&lt;BR&gt;')"/></xsl:call-template>
      </xsl:when>
      <xsl:otherwise><xsl:value-of select="$text"/></xsl:otherwise>
    </xsl:choose>
  </xsl:template>
</xsl:stylesheet>
