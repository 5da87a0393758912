Imports Xunit
Imports WelveTor

Public Class ArranqueTests

    <Fact>
    Public Sub Arranque_SinLicencia_SeDetieneEnLaPrimeraProteccion()
        EnUi(AddressOf frmNom_MenuPrincipal.Main)
        Assert.Contains(Mensajes, Function(t) t.StartsWith("No localizó el archivo ss.dat"))
    End Sub

    <Fact>
    Public Sub Acceso_ElAdministradorDeLosScriptsEntra()
        Preparar()
        modstrCnnBDSEG = Cnn("BDSeg")
        Abrir(Of frmNom_Acceso)(Sub() Call New frmNom_Acceso().ShowDialog(),
                                Sub(f)
                                    f.txtUsu.Text = "ADMIN" : f.txtPsw.Text = "ADMIN"
                                    f.btnAceptar.PerformClick()
                                End Sub)
        Assert.Equal({"True", "ADMIN", "ADMINISTRADOR"}, {modPassword, modClaveUsuarioAcceso, modNombreUsuarioAcceso})
    End Sub

End Class
