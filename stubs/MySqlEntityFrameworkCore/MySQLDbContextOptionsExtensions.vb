' STAND-IN (net48 only): MySql.EntityFrameworkCore's UseMySQL. No EF Core MySQL provider for .NET
' Framework is served by the package registry, so on net48 the library cannot open its EF context:
' UseMySQL refuses, and net48 callers (the launcher) run operations through web addresses only.
' The net10.0 build uses the real package.
Imports System.Runtime.CompilerServices

Namespace Global.Microsoft.EntityFrameworkCore
    Public Module MySQLDbContextOptionsExtensions
        <Extension>
        Public Function UseMySQL(optionsBuilder As DbContextOptionsBuilder, connectionString As String) As DbContextOptionsBuilder
            Throw New PlatformNotSupportedException("EF Core MySQL is not available on .NET Framework; use a web address.")
        End Function
    End Module
End Namespace
