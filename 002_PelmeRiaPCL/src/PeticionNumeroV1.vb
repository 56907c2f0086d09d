' Describes a request for the user to type a number, together with the limits the answer must
' meet. The constructor applies a Preset that fills several limit properties at once. Each Con...
' method returns the same instance, so single limits can be changed afterwards in a chain. When an
' answer arrives, PreprocesarRespuesta copies its Numero and checks it against those limits in a
' fixed order, setting Falta to the first rule it breaks.
Imports System.Runtime.Serialization

''' <summary>
''' Petición para que el usuario introduzca un número
''' </summary>
<DataContract()>
Public Class PeticionNumeroV1
    Inherits PeticionEditableV1(Of PeticionNumeroV1)

    ''' <summary>
    ''' Constructor para este tipo de petición
    ''' </summary>
    Public Sub New(ByVal pPrompt As String, Optional ByVal pPreset As Preset = Preset.EnteroPositivoObligatorio)
        MyBase.New(pPrompt)
        ' Runs after the base constructor, so the preset's values replace anything set there, and
        ' Con... calls chained after construction override the preset in turn.
        ConPreset(pPreset)
    End Sub

    ''' <summary>
    ''' Número que ha introducido el usuario
    ''' </summary>
    <DataMember()>
    Public Property Numero As Decimal?

#Region "Métodos para cadena de iniciializadores"
    <DebuggerStepThrough>
    Public Function ConNumero(ByVal pNumero? As Decimal) As PeticionNumeroV1
        Numero = pNumero
        Return Me
    End Function

    <DebuggerStepThrough>
    Public Function ConPreset(ByVal pPreset As Preset) As PeticionNumeroV1
        ' Each preset sets a group of limits together; an enum value with no case here leaves
        ' every property as it was.
        Select Case pPreset
            Case Preset.EnteroPositivoObligatorio
                PermitirNull = False
                Incremento = Nothing
                CantidadDecimales = 0
                PermitirCero = False
                PermitirNegativo = False
                ' The Integer bounds are widened to Decimal; since the flags exclude zero and
                ' negatives, the accepted range is effectively 1 to Integer.MaxValue.
                MinValue = Integer.MinValue
                MaxValue = Integer.MaxValue
                MostrarSeparadoresMiles = True
            Case Preset.Hora
                PermitirNull = False
                Incremento = 1
                CantidadDecimales = 0
                PermitirCero = True
                PermitirNegativo = False
                MinValue = 0
                ' A 24-hour clock hour: 0 through 23, stepping by 1.
                MaxValue = 23
                MostrarSeparadoresMiles = False
            Case Preset.MinutoSegundo
                PermitirNull = False
                Incremento = 5
                CantidadDecimales = 0
                PermitirCero = True
                PermitirNegativo = False
                MinValue = 0
                MaxValue = 59
                MostrarSeparadoresMiles = False
            ' Unlike the other presets, this one does not set PermitirNull, so it keeps whatever
            ' value it already had.
            Case Preset.MinutosSegundosPositivo
                Incremento = 15
                CantidadDecimales = 0
                PermitirCero = False
                PermitirNegativo = False
                MinValue = Integer.MinValue
                MaxValue = Integer.MaxValue
                MostrarSeparadoresMiles = False
        End Select
        Return Me
    End Function

    ''' <summary>
    ''' Incremento al hacer click en flecha arriba o flecha abajo
    ''' </summary>
    <DataMember()>
    Public Property Incremento As Decimal?

    <DebuggerStepThrough>
    Public Function ConIncremento(ByVal pIncremento? As Decimal) As PeticionNumeroV1
        Incremento = pIncremento
        Return Me
    End Function

    ''' <summary>
    ''' Cantidad de dígitos decimales que debe ingresar el usuario
    ''' </summary>
    <DataMember()>
    Public Property CantidadDecimales As Integer

    <DebuggerStepThrough>
    Public Function ConCantidadDecimales(ByVal pCantidadDecimales As Integer) As PeticionNumeroV1
        CantidadDecimales = pCantidadDecimales
        Return Me
    End Function

    ''' <summary>
    ''' Si está en True, permite que el usuario ingrese cero
    ''' </summary>
    <DataMember()>
    Public Property PermitirCero As Boolean

    <DebuggerStepThrough>
    Public Function ConPermitirCero(ByVal pPermitirCero As Boolean) As PeticionNumeroV1
        PermitirCero = pPermitirCero
        Return Me
    End Function

    ''' <summary>
    ''' Si está en True permite que el usuario ingrese un número negativo
    ''' </summary>
    <DataMember()>
    Public Property PermitirNegativo As Boolean

    <DebuggerStepThrough>
    Public Function ConPermitirNegativo(ByVal pPermitirNegativo As Boolean) As PeticionNumeroV1
        PermitirNegativo = pPermitirNegativo
        Return Me
    End Function

    ''' <summary>
    ''' Valor mínimo que puede ingresar el usuario
    ''' </summary>
    <DataMember>
    Public Property [MinValue] As Decimal?

    <DebuggerStepThrough>
    Public Function ConMinValue(ByVal pMinValue? As Decimal) As PeticionNumeroV1
        [MinValue] = pMinValue
        Return Me
    End Function

    ''' <summary>
    ''' Valor máximo que puede ingresar el usuario
    ''' </summary>
    <DataMember>
    Public Property [MaxValue] As Decimal?

    <DebuggerStepThrough>
    Public Function ConMaxValue(ByVal pMaxValue? As Decimal) As PeticionNumeroV1
        [MaxValue] = pMaxValue
        Return Me
    End Function

    ''' <summary>
    ''' Indica si debe mostrarse el separar de miles
    ''' </summary>
    <DataMember>
    Public Property MostrarSeparadoresMiles As Boolean

    <DebuggerStepThrough>
    Public Function ConMostrarSeparadoresMiles(ByVal pMostrarSeparadoresMiles As Boolean) As PeticionNumeroV1
        MostrarSeparadoresMiles = pMostrarSeparadoresMiles
        Return Me
    End Function

#End Region

    ''' <summary>
    ''' Each check exits on failure, so Falta holds only the first rule broken; when every check
    ''' passes, Falta is not touched here.
    ''' </summary>
    Overrides Sub PreprocesarRespuesta(ByVal pPeticionRespuesta As PeticionNumeroV1)
        Numero = pPeticionRespuesta.Numero

        ' A missing number is rejected only when PermitirNull is False; with PermitirNull True an
        ' empty answer skips every check below.
        If Not PermitirNull AndAlso Not Numero.HasValue Then
            Falta = "No debe quedar en blanco"
            Exit Sub
        End If

        If Numero.HasValue Then

            ' When both zero and negatives are barred, a single combined message is given. For
            ' example, with the default preset an answer of -3 stops here instead of reaching the
            ' negative-only check.
            If Not PermitirCero AndAlso Not PermitirNegativo AndAlso Numero <= 0 Then
                Falta = "No debe ser cero o negativo"
                Exit Sub
            End If

            If Not PermitirCero AndAlso Numero = 0 Then
                Falta = "No debe ser cero"
                Exit Sub
            End If

            If Not PermitirNegativo AndAlso Numero < 0 Then
                Falta = "No debe ser negativo"
                Exit Sub
            End If

            ' Range bounds are checked only after the sign rules, and only when set; a bound of
            ' Nothing means no limit on that side.
            If Numero IsNot Nothing AndAlso [MinValue] IsNot Nothing AndAlso Numero < [MinValue] Then
                Falta = "Valor demasiado pequeño"
                Exit Sub
            End If

            ' For example, under Preset.Hora an answer of 24 passes the sign checks and MinValue
            ' 0, then fails here because 24 > 23.
            If Numero IsNot Nothing AndAlso [MaxValue] IsNot Nothing AndAlso Numero > [MaxValue] Then
                Falta = "Valor demasiado grande"
                Exit Sub
            End If
        End If
    End Sub

    Overrides Sub ProcesarRespuesta(ByVal pPeticionRespuesta As PeticionNumeroV1)
        ' Nada
    End Sub

    ''' <summary>
    ''' Enum para listar las constantes de tipo Preset
    ''' </summary>
    Public Enum Preset
        EnteroPositivoObligatorio
        Hora
        MinutoSegundo
        MinutosSegundosPositivo
    End Enum

End Class
