Public Class PruebasArranque

    <Fact>
    Public Sub ArranqueGratuitoLlegaALaVentanaPrincipal()
        Dim ventana As frmPrincipal = Principal()
        Assert.Equal("BradaVio v1.005.003 (Versión GRATUITA)", ventana.Text)
        Assert.Equal("Archivo", ventana.Menu1.Text)
        Assert.Equal(40, numero_cuadrosX)
    End Sub

End Class
