Imports Xunit

Public Class ActualizaBDNomTests

    <Fact>
    Public Sub AutVerNom_BaseNueva_AplicaLos47PasosYCargaLosCatalogosSat()
        Preparar()
        CrearBase("BDNom_T001", "BDNom.sql")
        Dim cla As New dllActualizaBDNom.ClaActBDNom()
        Assert.Equal("False", cla.AutVerNom(Cnn(BDCnt), Cnn("BDNom_T001")))
        Assert.Equal(New String("1"c, 47), CStr(Escalar("BDNom_T001", "SELECT * FROM NomVersion")).Trim())
        Assert.True(CInt(Escalar("BDNom_T001", "SELECT COUNT(*) FROM NomSatEntFed")) > 30)
        Assert.Equal(0, Consulta("BDNom_T001", "SELECT * FROM vwEmp").Rows.Count)
        ' A second run finds every step done and changes nothing.
        Assert.Equal("False", cla.AutVerNom(Cnn(BDCnt), Cnn("BDNom_T001")))
    End Sub

    <Fact>
    Public Sub AutVerNom_SinBaseDeDatos_DevuelveTrue()
        ' No server to reach: NomVersion can't be read, so every step is skipped and the check fails.
        Dim cla As New dllActualizaBDNom.ClaActBDNom()
        Assert.Equal("True", cla.AutVerNom("", ""))
    End Sub

End Class
