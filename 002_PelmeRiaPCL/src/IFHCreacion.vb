Public Interface IFHCreacion
     Property FHCreacion As Date
End Interface
