''' <summary>
''' Date range whose ends may be left open: when the range is seen through IRangoFechas, compared,
''' or enumerated, a missing Inicio counts as Date.MinValue and a missing Fin as Date.MaxValue.
''' Enumeration yields one Date per day from the start, stepping one day at a time while still
''' within Fin, and Fechas collects that sequence into a list.
''' </summary>
Public Class RangoFechas
    Implements IRangoFechas, IEnumerable(Of DateTime)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Crea una nueva instancia de <see cref="RangoFechas"/>
    ''' </summary>
    ''' <param name="pInicio">Fecha inicial</param>
    ''' <param name="PFin">Fecha final</param>
    Public Sub New(pInicio As Date?, PFin As Date?)
        Inicio = pInicio
        Fin = PFin
    End Sub

    Public Property Inicio As Date?
    Public Property Fin As Date?

    Private ReadOnly Property Inicio_DateTime As Date Implements IRangoFechas.Inicio
        Get
            If Inicio.HasValue Then
                Return Inicio.Value
            Else
                Return Date.MinValue
            End If
        End Get
    End Property

    Private ReadOnly Property Fin_DateTime As Date Implements IRangoFechas.Fin
        Get
            If Fin.HasValue Then
                Return Fin.Value
            Else
                Return Date.MaxValue
            End If
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' A null end formats as empty text, so an open range leaves its side of the dash blank.
        Return String.Format("{0:dd/MM/yyyy}-{1:dd/MM/yyyy}", Inicio, Fin)
    End Function

    Public Function Fechas() As List(Of Date)
        Dim resultado As New List(Of Date)

        For Each fecha In Me
            resultado.Add(fecha)
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Compares the resolved bounds, so a range with no Fin equals one whose Fin is Date.MaxValue.
    ''' </summary>
    Public Function Equals(other As IRangoFechas) As Boolean Implements IRangoFechas.Equals
        Return Inicio_DateTime = other.Inicio AndAlso
            Fin_DateTime = other.Fin
    End Function

    Public Iterator Function GetEnumerator() As IEnumerator(Of Date) Implements IEnumerable(Of DateTime).GetEnumerator
        Dim d = Inicio_DateTime
        While d <= Fin_DateTime
            Yield d
            ' Exits once less than a day remains, so with an open Fin the loop stops at the last
            ' day instead of overflowing in AddDays past Date.MaxValue.
            If Fin_DateTime - d < TimeSpan.FromDays(1) Then Exit While
            d = d.AddDays(1)
        End While
    End Function

    Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class
