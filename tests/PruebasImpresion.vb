Public Class PruebasImpresion

    <Fact>
    Public Sub ConfiguracionPDFGuardaColoresOCodigosEnHpsIni()
        Dim ini As String = Path.Combine(CarpetaConfiguracion(), "hps.ini")
        File.WriteAllLines(ini, {"1", "1", "x", "ySm6RDNeA8s=", "0"})

        pintarColoresPDF = False
        Using formulario As New frmConfPDFS
            Clic(formulario, "Button1_Click")
        End Using
        Assert.Equal("2", File.ReadAllLines(ini)(1))

        pintarColoresPDF = True
        Using formulario As New frmConfPDFS
            Clic(formulario, "Button1_Click")
        End Using
        Assert.Equal({"1", "1", "x", "ySm6RDNeA8s=", "0"}, File.ReadAllLines(ini))
    End Sub

End Class
