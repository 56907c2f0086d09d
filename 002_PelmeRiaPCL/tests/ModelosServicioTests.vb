Imports MySql.Data.MySqlClient
Imports PelmeRia.PCL.RalraLor.V1

''' <summary>
''' Public model classes saved to and read back from the service database.
''' </summary>
Public Class ModelosServicioTests

    <Fact>
    Public Async Function TheBackupSettingsKeepTheCertificatePassword() As Task
        ' A new random password each run, so the read-back can only match this run's value.
        Dim contrasenia = Guid.NewGuid.ToString("N")
        Using db As New PelmeRiaPCLDBContext(OperacionLocalTests.Conexion)
            ' The settings are read through this context, so SaveChangesAsync on the same context
            ' stores the changed password.
            Dim configuracion = Await ConfiguracionBackupStudio.Buscar(False, db)
            configuracion.SetContraseniaCertificado(contrasenia)
            Await db.SaveChangesAsync()
        End Using

        ' A second context reads from the database instead of the entity the first context
        ' tracked.
        Using db As New PelmeRiaPCLDBContext(OperacionLocalTests.Conexion)
            Assert.Equal(contrasenia, (Await ConfiguracionBackupStudio.Buscar(False, db)).GetContraseniaCertificado())
        End Using
    End Function

    <Fact>
    Public Async Function AServiceAPIKeyIsSavedChangedAndFoundByKey() As Task
        ' A random key, so searching by pKey finds exactly this row.
        Dim clave = Guid.NewGuid.ToString("N")
        Using cn As New MySqlConnection(OperacionLocalTests.Conexion)
            cn.Open()
            Dim guardada As New RalraLorServiceAPIKey With {.Nombre = "Cobros", .Key = clave, .NumeroCuenta = "123456",
                .CooperativaCuenta = RalraLorServiceEnums.RalraLorServiceCooperativas.Neuland, .APIKeyRalraLor = "rk4-cobros", .AmbientePruebasRalraLor = True}
            ' The first save gives guardada its ID; the second save stores the new name under that
            ' same ID, as the read-back's ID confirms.
            Await guardada.Guardar(cn, False)
            guardada.Nombre = "Cobros en línea"
            Await guardada.Guardar(cn, True)

            Dim leida = (Await RalraLorServiceAPIKey.BuscarTodos(cn, False, pKey:=clave)).Single
            Assert.Equal((guardada.ID, "Cobros en línea", "123456", RalraLorServiceEnums.RalraLorServiceCooperativas.Neuland, "rk4-cobros", True),
                         (leida.ID, leida.Nombre, leida.NumeroCuenta, leida.CooperativaCuenta, leida.APIKeyRalraLor, leida.AmbientePruebasRalraLor))
        End Using
    End Function

End Class
