Public Interface IFHModificacion
     Property FHModificacion As Date?
End Interface
