Imports System.Diagnostics
Imports System.IO
Imports Lista_Control
Imports Xunit

''' <summary>
''' The database's start script, as the README runs it before the program.
''' </summary>
Public Class ArranqueTestes
    Inherits Teste

    ''' <summary>
    ''' Zone Z1 is inserted before the start script runs and is still listed afterwards, so the
    ''' script must not empty or recreate the zonas table. A nonzero exit code fails the test.
    ''' </summary>
    <Fact>
    Public Sub IniciarDeNovo_GuardaAsLinhas()
        Executar("DELETE FROM zonas; INSERT INTO zonas VALUES ('Z1', 'Lisboa')")
        ' The path climbs four folders from the test binaries' base directory to reach
        ' db/iniciar.sh.
        Dim script = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "db", "iniciar.sh")
        Using processo = Process.Start(New ProcessStartInfo("bash", """" & script & """") With {.UseShellExecute = False})
            processo.WaitForExit()
            Assert.Equal(0, processo.ExitCode)
        End Using
        Assert.Equal({"Z1|Lisboa"}, Linhas(Mostrar(New lcZonas), "Zona", "Descricao"))
    End Sub

End Class
