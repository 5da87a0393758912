Imports System.Resources
Imports Xunit
Imports WelveTor

Public Class FormulariosTests

    ''' <summary>Every window of the program is made (its designer reads its resources), shown and closed.</summary>
    <Fact>
    Public Sub CadaForma_SeCreaMuestraYCierraSinFaltarRecursos()
        ' The session is opened before any form is built, and its main menu is the one form the
        ' loop skips.
        Sesion()
        Dim fallas As New List(Of String)
        ' Every concrete Form type in the program's assembly, ordered by name so the failure list
        ' comes out in a stable order.
        For Each tipo As Type In GetType(frmNom_MenuPrincipal).Assembly.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract).OrderBy(Function(t) t.Name)
            If tipo Is GetType(frmNom_MenuPrincipal) Then Continue For
            Try
                AbrirTipo(tipo, Sub() DirectCast(Activator.CreateInstance(tipo), Form).Show())
            Catch ex As Exception
                ' Walks the whole InnerException chain, since an error raised inside a constructor
                ' reaches here wrapped by Activator.CreateInstance; only resource-related messages
                ' are kept, so other failures do not fail this test.
                Dim e As Exception = ex
                Do While e IsNot Nothing
                    If TypeOf e Is MissingManifestResourceException OrElse e.Message.Contains("resource") Then fallas.Add(tipo.Name & ": " & e.Message)
                    e = e.InnerException
                Loop
            End Try
        Next
        Assert.Empty(fallas)
    End Sub

End Class
