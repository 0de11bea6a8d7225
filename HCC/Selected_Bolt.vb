''' <summary>
''' Holds a bolt caption and two result sets, one for assembly (MONTAGE) and one for the end
''' condition (END_CONDITION). Both result sets are created with the object and exposed read-only,
''' so callers fill their properties rather than replace them. Selected_Bolt_Results gathers the
''' geometry, status and output objects of a bolt and of its load cases, together with a failure
''' mode, a failure list and a chosen load case index.
''' </summary>
Public Class Selected_Bolt

  Private _Caption As String = String.Empty
  Public Property Caption() As String
    Set(ByVal value As String)
      _Caption = value
    End Set
    Get
      Caption = _Caption
    End Get
  End Property

  Private _Mon As New Selected_Bolt_Results
  ReadOnly Property MONTAGE() As Selected_Bolt_Results
    Get
      Return _Mon
    End Get
  End Property

  Private _End As New Selected_Bolt_Results
  ReadOnly Property END_CONDITION() As Selected_Bolt_Results
    Get
      Return _End
    End Get
  End Property

End Class

''' <summary>
''' The six object properties start as Nothing until a caller assigns them. The failure mode starts
''' at eFailureMode.NONE.
''' </summary>
Public Class Selected_Bolt_Results
  Private _Geometrie As Bolt_Geometry
  Private _Status As Bolt_Status
  Private _Result As Bolt_OutResult
  Private _LoadCase_Geometrie As LoadCase_Geometry
  Private _LoadCase_Status As LoadCase_Status
  Private _LoadCase_Result As LoadCase_OutResult
  Private _DefinitiveFailureMode As eFailureMode = eFailureMode.NONE
  ''' <summary>
  ''' The list exists from construction and has no setter, so callers add to it and never replace
  ''' it.
  ''' </summary>
  Private _FailureList As New Collections.ArrayList

  Public Property Geometry() As Bolt_Geometry
    Set(ByVal Value As Bolt_Geometry)
      _Geometrie = Value
    End Set
    Get
      Geometry = _Geometrie
    End Get
  End Property

  Public Property Status() As Bolt_Status
    Set(ByVal Value As Bolt_Status)
      _Status = Value
    End Set
    Get
      Status = _Status
    End Get
  End Property

  Public Property Result() As Bolt_OutResult
    Set(ByVal Value As Bolt_OutResult)
      _Result = Value
    End Set
    Get
      Result = _Result
    End Get
  End Property

  Public Property Geometry_LoadCase() As LoadCase_Geometry
    Set(ByVal Value As LoadCase_Geometry)
      _LoadCase_Geometrie = Value
    End Set
    Get
      Geometry_LoadCase = _LoadCase_Geometrie
    End Get
  End Property

  Public Property Status_LoadCase() As LoadCase_Status
    Set(ByVal Value As LoadCase_Status)
      _LoadCase_Status = Value
    End Set
    Get
      Status_LoadCase = _LoadCase_Status
    End Get
  End Property

  Public Property Result_LoadCase() As LoadCase_OutResult
    Set(ByVal Value As LoadCase_OutResult)
      _LoadCase_Result = Value
    End Set
    Get
      Result_LoadCase = _LoadCase_Result
    End Get
  End Property

  Public Property Definitive_FailureMode() As eFailureMode
    Set(ByVal Value As eFailureMode)
      _DefinitiveFailureMode = Value
    End Set
    Get
      Definitive_FailureMode = _DefinitiveFailureMode
    End Get
  End Property

  Public ReadOnly Property FailureList() As Collections.ArrayList
    Get
      FailureList = _FailureList
    End Get
  End Property

  ''' <summary>
  ''' Starts at -1, which lies outside every valid list index until a caller assigns a load case.
  ''' </summary>
  Private _DefinitiveLoadCase As Integer = -1
  Public Property Definitive_LoadCase() As Integer
    Set(ByVal Value As Integer)
      _DefinitiveLoadCase = Value
    End Set
    Get
      Definitive_LoadCase = _DefinitiveLoadCase
    End Get
  End Property

End Class
