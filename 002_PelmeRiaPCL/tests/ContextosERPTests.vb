Imports Microsoft.EntityFrameworkCore

''' <summary>
''' The Horizon ERP contexts over its database (002_PelmeRiaPCL/sql/horizon-erp.sql).
''' </summary>
Public Class ContextosERPTests

    ''' <summary>
    ''' Uses PELMERIA_TEST_HORIZON when it is set, otherwise a local default connection.
    ''' </summary>
    Shared ReadOnly Horizon As String = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_HORIZON"),
        "server=127.0.0.1;port=3306;uid=horizon;pwd=<password>;database=horizon")

    <Fact>
    Public Sub AnArticleComesWithItsStockRowsAndAPumpSaleIsRead()
        ' Thirteen hex characters from a new GUID form a barcode unique to this run, so Single
        ' matches only the rows inserted here.
        Dim codigo = Guid.NewGuid.ToString("N").Substring(0, 13)
        Dim articulo = BaseDatosPrueba.Ejecutar(Horizon, "INSERT INTO articulo (IDEmpresa, NombreArticulo, CodigoBarra) VALUES (1, 'Gasoil', @p0)", codigo)
        ' Two stock rows for the same article, which is why the loaded list must count 2.
        BaseDatosPrueba.Ejecutar(Horizon, "INSERT INTO articulostockdepartamento (IDArticulo) VALUES (@p0), (@p0)", articulo)
        ' The pump sale reuses the code as its identificador, so the second context can find
        ' exactly this row.
        BaseDatosPrueba.Ejecutar(Horizon, "INSERT INTO automacao (litros, precio, identificador, data, bico) VALUES (40.5, 7800, @p0, NOW(), '3')", codigo)

        Using db As New HorizonDBContext(Horizon)
            Dim leido = db.Articulo.Include(Function(a) a.ArticuloStockDepartamentoList).Single(Function(a) a.CodigoBarra = codigo)
            Assert.Equal((articulo, "Gasoil", 2), (leido.ID, leido.NombreArticulo, leido.ArticuloStockDepartamentoList.Count))
        End Using
        Using db As New AutomacaoDBContext(Horizon)
            Assert.Equal(40.5D, db.Automacao.Single(Function(a) a.identificador = codigo).litros)
        End Using
    End Sub

End Class
