''' <summary>
''' Calendar month given by year and month number, exposed as a date range from its first to its
''' last day, so it compares equal to any IRangoFechas with the same bounds.
''' </summary>
Public Class AnioMes
    Implements IRangoFechas

    Public Property Anio As Integer
    Public Property Mes As Integer

    ReadOnly Property Inicio As Date Implements IRangoFechas.Inicio
        Get
            Return New Date(Anio, Mes, 1)
        End Get
    End Property

    ReadOnly Property Fin As Date Implements IRangoFechas.Fin
        Get
            ' Steps to the first of the next month and back one day, so month 2 of a non-leap year
            ' ends on day 28.
            Dim ultimoDia = Inicio
            ultimoDia = ultimoDia.AddMonths(1)
            ultimoDia = ultimoDia.AddDays(-1)
            Return ultimoDia
        End Get
    End Property

    Sub New(pAnio As Integer, pMes As Integer)
        Anio = pAnio
        Mes = pMes
    End Sub

    Public Sub AddMonths(pCantidad As Integer)

        Mes += pCantidad

        ' Carries whole years forward while Mes exceeds 12, so month 11 plus 3 becomes month 2 of
        ' the next year.
        While Mes > 12
            Anio += 1
            Mes -= 12
        End While

    End Sub

    Public Overrides Function ToString() As String
        Return String.Format("{0:MM/yyyy}", Inicio)
    End Function

    Public Function Equals(other As IRangoFechas) As Boolean Implements IRangoFechas.Equals
        Return Inicio = other.Inicio AndAlso
            Fin = other.Fin
    End Function

End Class
