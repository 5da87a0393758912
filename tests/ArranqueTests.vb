Imports Xunit
Imports WelveTor

Public Class ArranqueTests

    <Fact>
    Public Sub Arranque_SinLicencia_SeDetieneEnLaPrimeraProteccion()
        Dim m As frmNom_MenuPrincipal = Nothing
        modAccesoAutorizado = False
        EnUi(Sub()
                 m = New frmNom_MenuPrincipal()
                 Try
                     m.ShowDialog()
                 Catch ex As NullReferenceException
                     ' Mono's Form sets the menu of a window that its own Load has already closed.
                 End Try
             End Sub)
        Assert.Contains(Mensajes, Function(t) t.StartsWith("No localizó el archivo ss.dat"))
        Assert.True(m.IsDisposed OrElse Not m.Visible)
        Assert.False(modAccesoAutorizado)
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
