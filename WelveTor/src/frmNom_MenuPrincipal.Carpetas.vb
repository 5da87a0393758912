' Makes sure the folder tree for payroll documents exists, creating any folder that is missing one
' path at a time. Validar_CarpetaNom picks the root from the module-level value modCnx. For modes
' 0 and 2 the root is on the drive of the process's current directory. For mode 1 it is a share
' named c on the machine named in modNomSvrSql. Both branches create the same folder names,
' including Cfd and Pdf subfolders named after modAno, so modAno should be set before the call.
' Every path passes through the shared field strPath, and errors from creating a folder are caught
' and dropped.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Mail

Partial Public Class frmNom_MenuPrincipal


    ''' <summary>
    ''' Builds the folder tree by running the same check-then-create step on a fixed list of paths,
    ''' one after another. Nothing is returned, and the caller gets no sign of which folders could
    ''' not be made. Afterwards strPath holds whichever path was checked last, which is the
    ''' SierraDocs Nomina folder in either branch. Calling this twice is harmless because a folder
    ''' that already exists is skipped. Any other code that reads strPath after this call sees that
    ''' last value.
    ''' </summary>
    Private Sub Validar_CarpetaNom()

        ' The value of modCnx chooses between a local root and a network root. A value other than
        ' 0, 1 or 2 matches no Case, so no folder is checked or created and strPath is left
        ' unchanged.
        Select Case modCnx

            ' Modes 0 and 2 build every path from Mid(CurDir(), 1, 2), the first two characters of
            ' the current directory. Example: with CurDir() = "D:\Apps\Payroll", Mid gives "D:"
            ' and the root becomes "D:\SierraDocs". The root therefore depends on whatever
            ' directory is current at the moment of the call, not on where the program is
            ' installed.
            Case 0, 2

                'Validamos si existe la carpeta 
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs"
                ' Directory.Exists returns False rather than throwing when a path is invalid or
                ' cannot be reached. In those cases the code still goes on to try CreateDirectory.
                If Not System.IO.Directory.Exists(strPath) Then
                    ' If CreateDirectory throws, for example because of access denied or a drive
                    ' that is not ready, the Catch does nothing. The code then moves on to the
                    ' next path, so one failure does not stop the folders after it from being
                    ' tried.
                    Try
                        ' CreateDirectory also creates any parent folders that are missing. This
                        ' is why the deeper paths below can succeed even when no separate step
                        ' creates their parents.
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' FE sits under the root. The trailing backslash here and on other paths does not
                ' change which folder is created.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Nomina under FE is the parent of most of the folders checked after this one.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Cer is checked once, with no year level under it, unlike Cfd and Pdf.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Cer\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' The Cfd parent is made before its per-modAno child. Because CreateDirectory
                ' builds missing parents, this order is not required for the child to be created.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Cfd\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' modAno is appended as text after the slash to form one folder per value.
                ' Example: modAno = "X" gives D:\SierraDocs\FE\Nomina\Cfd\X. If modAno is empty,
                ' the path is just the Cfd folder again and nothing new is created.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Cfd\" & modAno
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' Pdf follows the same pattern as Cfd: a fixed parent folder and then a child
                ' named after modAno.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Pdf\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' This is the per-modAno Pdf folder. When modAno changes between calls, a new
                ' sibling folder is added and the older ones are left in place.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Pdf\" & modAno
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' Imss here is directly under Nomina. A separate Digitalizado\Imss folder is
                ' created further down.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Imss"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' The NominaReloj folder is written with a doubled separator after the drive part.
                ' The string is passed to Exists and CreateDirectory exactly as built.
                strPath = Mid(CurDir(), 1, 2) & "\\SierraDocs\FE\Nomina\NominaReloj"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' Docs is the parent of the letter, contract, CV, history and scanned-document
                ' folders checked next.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                    ' Cartas and the three folders after it sit directly under Docs. They are
                    ' separate from the Digitalizado subfolders.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Cartas"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' Contratos under Docs. It is separate from Digitalizado\ContratoLaboral and
                    ' Digitalizado\ContratoDeConfidencialidad.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Contratos"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' CurriculumVitae under Docs. A second CurriculumVitae folder is created under
                ' Docs\Digitalizado near the end of this branch.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\CurriculumVitae"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Historial under Docs is the last direct child of Docs in this list.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Historial"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                    ' No step creates Docs\Digitalizado on its own. The first CreateDirectory on
                    ' this path creates that parent as a side effect.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\ActasDeNacimiento"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If


                    ' This and the following Digitalizado folders all repeat the same Exists then
                    ' CreateDirectory step. Each one succeeds or fails independently of the
                    ' others.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\INE"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' ComprobanteDeDomicilio under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\ComprobanteDeDomicilio"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If


                    ' ComprobanteDeEstudios under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\ComprobanteDeEstudios"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If


                    ' Curp under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\Curp"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' This Imss is the Digitalizado child. It is a different folder from
                    ' Nomina\Imss created earlier.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\Imss"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If
                    ' Rfc under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\Rfc"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' Antidoping under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\Antidoping"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' ContratoLaboral under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\ContratoLaboral"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' ContratoDeConfidencialidad under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\ContratoDeConfidencialidad"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If


                    ' AutorizacionDeUsoDeImagen under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\AutorizacionDeUsoDeImagen"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' Renuncia under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\Renuncia"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' EntregaDeUniforme under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\EntregaDeUniforme"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If


                    ' CroquisDeUbicacion under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\CroquisDeUbicacion"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If

                    ' CartaDeNoAntecedentesPenales under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\CartaDeNoAntecedentesPenales"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If


                    ' CartaDeRecomendacion under Digitalizado.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\CartaDeRecomendacion"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If


                    ' CurriculumVitae under Digitalizado. This is the last of the 17 Digitalizado
                    ' folders in this branch.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Docs\Digitalizado\CurriculumVitae"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If
                    ' This Nomina folder sits directly under SierraDocs, outside FE. Because it is
                    ' the final step, its path is the value left in strPath when this branch ends.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Nomina"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If



                ' Mode 1 builds every path as a UNC path to a share named c on the host named in
                ' modNomSvrSql. Example: modNomSvrSql = "SRV" gives \\SRV\c\SierraDocs. Whether
                ' each folder can be created depends on the share existing and on the current
                ' user's rights on that host. If either is missing, every step fails quietly.
                Case 1

                'Validamos si existe la carpeta 
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs"
                ' On a network path Exists also returns False when the host cannot be reached. The
                ' CreateDirectory that follows then fails and the exception is dropped, so an
                ' unreachable server slows each step but does not stop the sub.
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' FE under the server-side root, matching the local branch.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Nomina under FE on the server, the parent of the payroll folders below.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Cer on the server, with no year level under it.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\Cer\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' Cfd parent on the server. Its modAno child follows.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\Cfd\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' The per-modAno Cfd folder on the server, built the same way as the local one.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\Cfd\" & modAno
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' Pdf parent on the server.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\Pdf\"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' The per-modAno Pdf folder on the server.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\Pdf\" & modAno
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' Imss directly under Nomina on the server.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\Imss"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' From here to the end of this branch, the paths are written with a doubled
                ' separator after the share name. Each string is passed to Exists and
                ' CreateDirectory as built.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\NominaReloj"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Docs on the server, the parent of the letter, contract, CV, history and
                ' Digitalizado folders.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                    ' Cartas under Docs on the server.
                    strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Cartas"
                    If Not System.IO.Directory.Exists(strPath) Then
                        Try
                            System.IO.Directory.CreateDirectory(strPath)
                        Catch ex As Exception

                        End Try
                    End If
                    ' Contratos under Docs on the server.
                    strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Contratos"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' CurriculumVitae under Docs on the server. It is distinct from the Digitalizado
                ' CurriculumVitae folder below.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\CurriculumVitae"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Historial under Docs on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Historial"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' As in the local branch, Digitalizado itself is only created as a missing parent
                ' of this first subfolder.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\ActasDeNacimiento"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' INE under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\INE"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' ComprobanteDeDomicilio under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\ComprobanteDeDomicilio"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' ComprobanteDeEstudios under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\ComprobanteDeEstudios"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' Curp under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\Curp"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Imss under Digitalizado on the server. It is distinct from Nomina\Imss.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\Imss"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Rfc under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\Rfc"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' Antidoping under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\Antidoping"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' ContratoLaboral under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\ContratoLaboral"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' ContratoDeConfidencialidad under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\ContratoDeConfidencialidad"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' AutorizacionDeUsoDeImagen under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\AutorizacionDeUsoDeImagen"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' Renuncia under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\Renuncia"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' EntregaDeUniforme under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\EntregaDeUniforme"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' CroquisDeUbicacion under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\CroquisDeUbicacion"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                ' CartaDeNoAntecedentesPenales under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\CartaDeNoAntecedentesPenales"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' CartaDeRecomendacion under Digitalizado on the server.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\CartaDeRecomendacion"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


                ' CurriculumVitae under Digitalizado on the server. This is the last of the 17
                ' Digitalizado folders in this branch.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Docs\Digitalizado\CurriculumVitae"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                ' Nomina directly under SierraDocs on the server, outside FE. As the final step of
                ' mode 1, its UNC path is what strPath holds afterwards.
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\Nomina"
                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If


        End Select


    End Sub
End Class
