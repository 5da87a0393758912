Imports Xunit
Imports WelveTor

Public Class ArranqueTests

    <Fact>
    Public Sub Arranque_SinLicencia_SeDetieneEnLaPrimeraProteccion()
        EnUi(AddressOf frmNom_MenuPrincipal.Main)
        Assert.Contains(Mensajes, Function(t) t.StartsWith("No localizó el archivo ss.dat"))
    End Sub

    ''' <summary>The login (shown by the start, behind the checks) with the administrator the scripts ship: each wrong password
    ''' leaves the window for another try, with no lock-out, and the right one enters.</summary>
    <Fact>
    Public Sub Acceso_ElAdministradorDeLosScriptsEntraTrasCuatroContrasenasErroneas()
        Preparar()
        modstrCnnBDSEG = Cnn("BDSeg")
        Mensajes.Clear()
        Abrir(Of frmNom_Acceso)(Sub() Call New frmNom_Acceso().ShowDialog(),
            Sub(f)
                For Each strPsw As String In {"MALA", "MALA", "MALA", "MALA", "ADMIN"}
                    Assert.True(f.Visible)
                    f.txtUsu.Text = "ADMIN" : f.txtPsw.Text = strPsw
                    f.btnAceptar.PerformClick()
                Next
            End Sub)
        Assert.Equal(4, Mensajes.Where(Function(t) t = "Usuario o contraseña incorrectos.").Count())
        Assert.Equal({"True", "ADMIN", "ADMINISTRADOR"}, {modPassword, modClaveUsuarioAcceso, modNombreUsuarioAcceso})
    End Sub

End Class
