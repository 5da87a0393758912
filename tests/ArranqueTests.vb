Imports Xunit
Imports WelveTor

Public Class ArranqueTests

    <Fact>
    Public Sub Arranque_SinLicencia_SeDetieneEnLaPrimeraProteccion()
        EnUi(AddressOf frmNom_MenuPrincipal.Main)
        Assert.Contains(Mensajes, Function(t) t.StartsWith("No localizó el archivo ss.dat"))
    End Sub

End Class
