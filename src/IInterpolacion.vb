' Interpolates one value at an Ubicacion from a Capa or an ArrayList.
#Region "Imports"
#End Region

Public Interface IInterpolacion
    Function Interpola(ByVal XY As Ubicacion, ByVal listaDatos As Capa) As Double
    Function Interpola(ByVal XY As Ubicacion, ByVal listaDatos As ArrayList) As Double
End Interface
