Public Interface IRangoFechas
     ReadOnly Property Inicio As Date
     ReadOnly Property Fin As Date
     Function Equals(other As IRangoFechas) As Boolean
End Interface
