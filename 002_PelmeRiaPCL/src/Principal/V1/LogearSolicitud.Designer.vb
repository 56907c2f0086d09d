Option Strict On
Option Explicit On
Imports System.Threading.Tasks
Imports System.Runtime.Serialization
Imports System.ServiceModel
Namespace Principal.V1
    <DataContract()>  _
    Partial Public Class LogearSolicitud : Inherits SolicitudServicio
        
        Private _Nivel As Log.NivelLog
        
        Private _Descripcion As String
        
        <DataMember(Order:=100)>  _
        Public Property Nivel() As Log.NivelLog
            Get
                Return Me._Nivel
            End Get
            Set
                Me._Nivel = value
            End Set
        End Property
        
        <DataMember(Order:=101)>  _
        Public Property Descripcion() As String
            Get
                Return Me._Descripcion
            End Get
            Set
                Me._Descripcion = value
            End Set
        End Property
        
        Public Sub New(ByVal nivel As Log.NivelLog, ByVal descripcion As String)
                Me.Nivel = nivel
                Me.Descripcion = descripcion
            
        End Sub
        
        
        Private Async Function Procesar(ByVal sync As Boolean) As Task(Of LogearRespuesta)
            Dim Log As Log = Nothing
            Dim Conexion As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(PrincipalConfiguracion.Conexion)
            Try 
                Conexion.Open
                Await Me.Autenticar(Conexion, sync)
                Log = Me.CrearLog
                Log.Nivel = Me.Nivel
                Log.Descripcion = Me.Descripcion
                
                Using Transaccion As MySql.Data.MySqlClient.MySqlTransaction = Conexion.BeginTransaction
                
                    Try 
                        Await Log.Guardar(Conexion, sync)
                        Transaccion.Commit
                        
                    Catch ex As System.Exception
                        Transaccion.Rollback
                        Throw ex
                        
                    Finally
                        Conexion.Close
                        
                    End Try
                End Using
            Finally
                If (Not (Conexion) Is Nothing) Then
                    CType(Conexion,System.IDisposable).Dispose
                End If
                
            End Try
            Return New LogearRespuesta(Log)
            
        End Function
        
        Public Async Function Ejecutar(ByVal sync As Boolean) As System.Threading.Tasks.Task(Of LogearRespuesta)
            Try 
                If (PelmeRiaPCLExtensions.EsDireccionWeb(PrincipalConfiguracion.Conexion) = true) Then
                    If (sync = true) Then
                        Return PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, CType(Me.SegundosTimeout,System.Nullable(Of Decimal))).Llamar(Function(canal) canal.Logear(Me))
                        
                    End If
                    
                    Return Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, CType(Me.SegundosTimeout,System.Nullable(Of Decimal))).LlamarAsync(Function(canal) canal.Logear(Me))
                    
                End If
                
                Return Await Me.Procesar(sync)
                
            Catch ex As System.Exception
                Throw New System.ServiceModel.FaultException(New FaultReason(String.Format("Error guardando log. Detalle del error:{0}{1}", vbNewLine, ex)), Nothing, "")
                
            End Try
            
        End Function
        
    End Class
    
    <DataContract()>  _
    Public Class LogearRespuesta : Inherits RespuestaServicio
        
        Private _Log As Log
        
        <DataMember(Order:=100)>  _
        Public Property Log() As Log
            Get
                Return Me._Log
            End Get
            Set
                Me._Log = value
            End Set
        End Property
        
        Public Sub New(ByVal Log As Log)
            MyBase.New
            Me.Log = Log
        End Sub
        
    End Class
End Namespace
