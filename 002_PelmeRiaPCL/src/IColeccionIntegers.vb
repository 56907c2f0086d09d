Public Interface IColeccionIntegers
     Function ObtenerNumeros() As List(Of Integer)
End Interface
