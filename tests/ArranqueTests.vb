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

    ''' <summary>The login (shown by the start, behind the checks) stays for another try after each wrong password, until Cancelar.</summary>
    <Fact>
    Public Sub Acceso_ContrasenaErronea_LaVentanaSigueAbiertaHastaCancelar()
        Preparar()
        modstrCnnBDSEG = Cnn("BDSeg")
        Mensajes.Clear()
        Abrir(Of frmNom_Acceso)(Sub() Call New frmNom_Acceso().ShowDialog(),
            Sub(f)
                For i As Integer = 1 To 4
                    f.txtUsu.Text = "ADMIN"
                    f.txtPsw.Text = "MALA"
                    f.btnAceptar.PerformClick()
                    Assert.True(f.Visible)
                Next
                f.btnCancelar.PerformClick()
                Assert.False(f.Visible)
            End Sub)
        Assert.Equal(4, Mensajes.Where(Function(t) t = "Usuario o contraseña incorrectos.").Count())
        Assert.Equal("False", modPassword)
    End Sub

End Class
