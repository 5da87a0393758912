Imports Xunit

Public Class ActualizaBDNomTests

    <Fact>
    Public Sub AutVerNom_SinBaseDeDatos_DevuelveTrue()
        ' No server to reach: NomVersion can't be read, so every step is skipped and the check fails.
        Dim cnn As String = ""
        Dim cla As New dllActualizaBDNom.ClaActBDNom()
        Assert.Equal("True", cla.AutVerNom(cnn, cnn))
    End Sub

End Class
