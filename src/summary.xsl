<?xml version="1.0"?>
<!-- Summary view of a case file: one table row a case. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:template match="/CASES">
    <html>
      <head><title>Test Case Summary</title></head>
      <body>
        <h1>Test Case Summary</h1>
        <table border="1">
          <tr><th>ID</th><th>Name</th><th>Owner</th><th>Last Test Result</th></tr>
          <xsl:for-each select="TESTCASE">
            <tr>
              <td><xsl:value-of select="@ID"/></td>
              <td><xsl:value-of select="@name"/></td>
              <td><xsl:value-of select="OWNER"/></td>
              <td><xsl:value-of select="TESTRESULT"/></td>
            </tr>
          </xsl:for-each>
        </table>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
