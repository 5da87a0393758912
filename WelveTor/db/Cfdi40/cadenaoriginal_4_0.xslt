<?xml version="1.0" encoding="UTF-8"?>
<!-- Original string of a CFDI 4.0: every attribute value in document order, except the seal, the certificate and the stamp. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform" xmlns:tfd="http://www.sat.gob.mx/TimbreFiscalDigital">
  <xsl:output method="text" encoding="UTF-8"/>
  <xsl:template match="/">||<xsl:apply-templates select="//*[not(ancestor-or-self::tfd:TimbreFiscalDigital)]/@*[namespace-uri() = '' and local-name() != 'Sello' and local-name() != 'Certificado']"/>|</xsl:template>
  <xsl:template match="@*"><xsl:value-of select="normalize-space(.)"/>|</xsl:template>
</xsl:stylesheet>
