''' <summary>
''' Holds computed results for each load case. There are general result objects, and there are
''' detail records for several concrete, bending, interaction and anchorage-length checks.
''' LoadCase_OutResult owns one instance of each, and Bolt_OutResult is a captioned list of
''' LoadCase_OutResult. Several getters return the stored value divided by 1000 while their setters
''' store what they are given, so values go in at one scale and come out at a thousandth of it.
''' Exists starts False in every class that has it, and Exploitation and Status are always stored
''' and read unscaled.
''' </summary>
Public Class PartResults_OutResult
    ''' <summary>
    ''' Starts False, so a result object that was created but never filled reads as absent.
    ''' </summary>
    Private _Exists As Boolean = False
    Private _Action As Double
    Private _Capacity As Double
    Private _Exploitation As Double
    ''' <summary>
    ''' Status is stored as given; nothing here derives it from Exploitation.
    ''' </summary>
    Private _Status As Boolean

    Public Property Exists() As Boolean
        Get
            Return _Exists
        End Get
        Set(ByVal value As Boolean)
            _Exists = value
        End Set
    End Property

    Public Property Action() As Double
        Get
            ' The getter scales down by 1000: set 12500 and read 12.5. Assigning the read value
            ' back stores 12.5, which then reads as 0.0125.
            Return _Action / 1000
        End Get
        Set(ByVal value As Double)
            _Action = value
        End Set
    End Property

    Public Property Capacity() As Double
        Get
            ' Uses the same thousandfold scaling as Action, so Capacity and Action read at the
            ' same scale.
            Return _Capacity / 1000
        End Get
        Set(ByVal value As Double)
            _Capacity = value
        End Set
    End Property

    ''' <summary>
    ''' Exploitation is returned as stored, without the 1/1000 scaling that Action and Capacity
    ''' apply.
    ''' </summary>
    Public Property Exploitation() As Double
        Get
            Return _Exploitation
        End Get
        Set(ByVal value As Double)
            _Exploitation = value
        End Set
    End Property


    Public Property Status() As Boolean
        Get
            Return _Status
        End Get
        Set(ByVal value As Boolean)
            _Status = value
        End Set
    End Property
End Class

''' <summary>
''' Adds only a free-form Orientation string to the base result.
''' </summary>
Public Class PartResults_WithOrientation : Inherits PartResults_OutResult
    Public Orientation As String
End Class
''' <summary>
''' The base result plus count, diameter and length, kept as plain unscaled public fields.
''' </summary>
Public Class PartResults_OutResult_WITH_Reinforcement : Inherits PartResults_OutResult
    Public Count As Integer
    Public Diameter As Double
    Public Length As Double
End Class
''' <summary>
''' Inherits Orientation from PartResults_WithOrientation and, unlike the _WITH_Reinforcement
''' variant, has no Count field.
''' </summary>
Public Class PartResults_OutResult_BackingReinforcement : Inherits PartResults_WithOrientation
    Public Diameter As Double
    Public Length As Double
End Class
''' <summary>
''' Shared detail fields for the concrete failure records. All are plain unscaled doubles, and only
''' the derived classes add scaled properties.
''' </summary>
Public Class CC_ConcreteFail
    Public Exists As Boolean = False
    Public h_ef As Double
    Public f_cc As Double
    Public A_c_N As Double
    Public A_c_N0 As Double
    Public c_cr_N As Double
    Public S_cr_N As Double
    Public psi_s_N As Double
    Public psi_ec1_N As Double
    Public psi_ec2_N As Double
    Public psi_re_N As Double
    Public psi_ucr_N As Double
    Public gamma_M_c As Double
End Class

Public Class CC_ConcreteFail_PULL : Inherits CC_ConcreteFail
    Public c As Double
    ''' <summary>
    ''' The public backing field holds the unscaled value, so reading it directly skips the division
    ''' that N_Rk_c0 applies: the field reads 8000 where the property reads 8.
    ''' </summary>
    Public _N_Rk_c0 As Double
    Public Property N_Rk_c0() As Double
        Get
            N_Rk_c0 = _N_Rk_c0 / 1000
        End Get
        Set(ByVal value As Double)
            _N_Rk_c0 = value
        End Set
    End Property
    ''' <summary>
    ''' Same pattern: set N_R_cg to 25000 and the property reads 25.
    ''' </summary>
    Public _N_R_cg As Double
    Public Property N_R_cg() As Double
        Get
            N_R_cg = _N_R_cg / 1000
        End Get
        Set(ByVal value As Double)
            _N_R_cg = value
        End Set
    End Property
    ''' <summary>
    ''' N_S_dg follows the same field-plus-scaled-property pattern.
    ''' </summary>
    Public _N_S_dg As Double
    Public Property N_S_dg() As Double
        Get
            N_S_dg = _N_S_dg / 1000
        End Get
        Set(ByVal value As Double)
            _N_S_dg = value
        End Set
    End Property
End Class

''' <summary>
''' Shear counterpart of the pull record, with the same pairs of field and scaled property.
''' </summary>
Public Class CC_ConcreteFail_SHEAR : Inherits CC_ConcreteFail
    Public _V_R_c1h As Double
    Public Property V_R_c1h() As Double
        Get
            Return _V_R_c1h / 1000
        End Get
        Set(ByVal value As Double)
            _V_R_c1h = value
        End Set
    End Property
    Public _V_S_dh As Double
    Public Property V_S_dh() As Double
        Get
            Return _V_S_dh / 1000
        End Get
        Set(ByVal value As Double)
            _V_S_dh = value
        End Set
    End Property
    ''' <summary>
    ''' Starts at -1, whereas c in the pull record starts at 0.
    ''' </summary>
    Public c As Double = -1
End Class

''' <summary>
''' Standalone record, not derived from CC_ConcreteFail, so it declares Exists, h_ef, f_cc and
''' gamma_M_c itself and uses the _Nb fields in place of the _N ones.
''' </summary>
Public Class CC_localConcreteFail_edgenear_anchorage_PULL
    Public Exists As Boolean = False
    Public Orientation As String
    Public h_ef As Double
    Public f_cc As Double
    Public A_c_Nb As Double
    Public A_c_Nb0 As Double
    Public c_1 As Double
    Public d_1 As Double
    Public psi_s_Nb As Double
    Public psi_ec1_Nb As Double
    Public psi_ec2_Nb As Double
    Public gamma_M_c As Double
    ''' <summary>
    ''' N_R_cb and N_S_dg both read their backing fields divided by 1000.
    ''' </summary>
    Public _N_R_cb As Double
    Public Property N_R_cb() As Double
        Get
            Return _N_R_cb / 1000
        End Get
        Set(ByVal value As Double)
            _N_R_cb = value
        End Set
    End Property
    Public _N_S_dg As Double
    Public Property N_S_dg() As Double
        Get
            Return _N_S_dg / 1000
        End Get
        Set(ByVal value As Double)
            _N_S_dg = value
        End Set
    End Property
End Class

''' <summary>
''' Also standalone. Its three properties V_Rk_c0, V_R_ch and V_S_dh are scaled, while every other
''' numeric field is stored and read as given.
''' </summary>
Public Class CC_ConcreteBorderFail_SHEAR
    Public Exists As Boolean = False
    Public Orientation As String
    Public l_f As Double
    Public d_nom As Double
    Public c_1 As Double
    Public f_cc As Double

    Public _V_Rk_c0 As Double
    Public Property V_Rk_c0() As Double
        Get
            Return _V_Rk_c0 / 1000
        End Get
        Set(ByVal value As Double)
            _V_Rk_c0 = value
        End Set
    End Property
    Public A_c_V As Double
    Public A_c_V0 As Double
    Public psi_s_V As Double
    Public psi_h_V As Double
    Public psi_a_V As Double
    Public psi_ec_V As Double
    Public psi_ucr_V As Double
    Public gamma_M_c As Double
    Public _V_R_ch As Double
    Public Property V_R_ch() As Double
        Get
            Return _V_R_ch / 1000
        End Get
        Set(ByVal value As Double)
            _V_R_ch = value
        End Set
    End Property
    Public _V_S_dh As Double
    Public Property V_S_dh() As Double
        Get
            Return _V_S_dh / 1000
        End Get
        Set(ByVal value As Double)
            _V_S_dh = value
        End Set
    End Property
End Class

''' <summary>
''' Unlike PartResults_OutResult, this record and the next two keep Exploitation and Status as
''' public fields, with no scaling anywhere.
''' </summary>
Public Class BendingValues
    Public Exists As Boolean = False
    Public N_Sd__N_Rd_S As Double
    Public M_Sd__M_Rd_S As Double
    Public N_M_S_D As Double
    Public Exploitation As Double
    Public Status As Boolean
End Class

''' <summary>
''' The N, V and combined values are stored exactly as set; no property divides them.
''' </summary>
Public Class Pull_ShearPullInteraction
    Public Exists As Boolean = False
    Public N_Sdh As Double
    Public N_Rdh As Double
    Public N_S_D As Double
    Public V_Sdh As Double
    Public V_Rdh As Double
    Public V_S_D As Double
    Public N_V_S_D As Double
    Public Exploitation As Double
    Public Status As Boolean
End Class

Public Class AnchorageLength
    Public Exists As Boolean = False
    Public ExistingLength As Double
    Public EndAnchorage_Good As Double
    Public EndAnchorage_Bad As Double
    Public LappedReinforcementBars_Good As Double
    Public LappedReinforcementBars_Bad As Double
    Public IsHook As Boolean = False
    Public HookReinforcementBars_Good As Double
    Public HookReinforcementBars_Bad As Double
    Public Exploitation As Double
    Public Status As Boolean
End Class

''' <summary>
''' Gathers every result kind for one load case. Each part is created with the object and exposed
''' read-only, so callers fill the existing instances through their members rather than replacing
''' them. A part that is never filled keeps Exists False.
''' </summary>
Public Class LoadCase_OutResult
    ''' <summary>
    ''' Every field here is initialised at construction, so the getters never return Nothing.
    ''' </summary>
    Private _Reinforcement As New PartResults_OutResult
    Private _PULL_SteelBreakdown As New PartResults_OutResult
    Private _PULL_PullOut As New PartResults_OutResult
    Private _PULL_localConcreteFail_edgenear_anchorage As New PartResults_WithOrientation
    Private _PULL_CC_localConcreteFail_edgenear_anchorage As New CC_localConcreteFail_edgenear_anchorage_PULL
    Private _PULL_ConcreteFail_WITHOUT_Reinforcement As New PartResults_OutResult
    Private _PULL_ConcreteFail_WITH_Reinforcement As New PartResults_OutResult_WITH_Reinforcement
    Private _PULL_Concrete As New PartResults_OutResult
    Private _PULL_CC_ConcreteFail_PULL As New CC_ConcreteFail_PULL
    Private _PULL_AnchorageLength As New AnchorageLength

    Private _SHEAR_SteelBreakdown As New PartResults_OutResult
    Private _SHEAR_ConcreteFail_TurnedAwaySide As New PartResults_OutResult
    Private _SHEAR_CC_ConcreteFail As New CC_ConcreteFail_SHEAR
    Private _SHEAR_BackingReinforcement As New PartResults_OutResult_BackingReinforcement
    Private _SHEAR_ConcreteBorderFail As New PartResults_WithOrientation
    Private _SHEAR_CC_ConcreteBorderFail As New CC_ConcreteBorderFail_SHEAR

    Private _Bending As New BendingValues

    Private _Pull_ShearPull_Interaction As New Pull_ShearPullInteraction


    ''' <summary>
    ''' Status is the only writable member; it is set on its own and is not derived from the parts'
    ''' Status values.
    ''' </summary>
    Private _Status As Boolean

    Public ReadOnly Property Reinforcement() As PartResults_OutResult
        Get
            Reinforcement = _Reinforcement
        End Get
    End Property

    Public ReadOnly Property PULL_SteelBreakdown() As PartResults_OutResult
        Get
            PULL_SteelBreakdown = _PULL_SteelBreakdown
        End Get
    End Property

    Public ReadOnly Property PULL_PullOut() As PartResults_OutResult
        Get
            PULL_PullOut = _PULL_PullOut
        End Get
    End Property

    Public ReadOnly Property PULL_localConcreteFail_edgenear_anchorage() As PartResults_WithOrientation
        Get
            PULL_localConcreteFail_edgenear_anchorage = _PULL_localConcreteFail_edgenear_anchorage
        End Get
    End Property
    Public ReadOnly Property PULL_CC_localConcreteFail_edgenear_anchorage() As CC_localConcreteFail_edgenear_anchorage_PULL
        Get
            PULL_CC_localConcreteFail_edgenear_anchorage = _PULL_CC_localConcreteFail_edgenear_anchorage
        End Get
    End Property

    Public ReadOnly Property PULL_ConcreteFail_WITHOUT_Reinforcement() As PartResults_OutResult
        Get
            PULL_ConcreteFail_WITHOUT_Reinforcement = _PULL_ConcreteFail_WITHOUT_Reinforcement
        End Get
    End Property

    Public ReadOnly Property PULL_ConcreteFail_WITH_Reinforcement() As PartResults_OutResult_WITH_Reinforcement
        Get
            PULL_ConcreteFail_WITH_Reinforcement = _PULL_ConcreteFail_WITH_Reinforcement
        End Get
    End Property
    Public ReadOnly Property PULL_Concrete() As PartResults_OutResult
        Get
            PULL_Concrete = _PULL_Concrete
        End Get
    End Property

    Public ReadOnly Property PULL_CC_ConcreteFail_PULL() As CC_ConcreteFail_PULL
        Get
            PULL_CC_ConcreteFail_PULL = _PULL_CC_ConcreteFail_PULL
        End Get
    End Property

    Public ReadOnly Property PULL_AnchorageLength() As AnchorageLength
        Get
            PULL_AnchorageLength = _PULL_AnchorageLength
        End Get
    End Property

    Public ReadOnly Property SHEAR_SteelBreakdown() As PartResults_OutResult
        Get
            SHEAR_SteelBreakdown = _SHEAR_SteelBreakdown
        End Get
    End Property

    Public ReadOnly Property SHEAR_ConcreteFail_TurnedAwaySide() As PartResults_OutResult
        Get
            SHEAR_ConcreteFail_TurnedAwaySide = _SHEAR_ConcreteFail_TurnedAwaySide
        End Get
    End Property
    Public ReadOnly Property SHEAR_CC_ConcreteFail() As CC_ConcreteFail_SHEAR
        Get
            SHEAR_CC_ConcreteFail = _SHEAR_CC_ConcreteFail
        End Get
    End Property

    Public ReadOnly Property SHEAR_ConcreteBorderFail() As PartResults_WithOrientation
        Get
            SHEAR_ConcreteBorderFail = _SHEAR_ConcreteBorderFail
        End Get
    End Property

    Public ReadOnly Property SHEAR_BackingReinforcement() As PartResults_OutResult_BackingReinforcement
        Get
            SHEAR_BackingReinforcement = _SHEAR_BackingReinforcement
        End Get
    End Property
    Public ReadOnly Property SHEAR_CC_ConcreteBorderFail() As CC_ConcreteBorderFail_SHEAR
        Get
            SHEAR_CC_ConcreteBorderFail = _SHEAR_CC_ConcreteBorderFail
        End Get
    End Property

    Public ReadOnly Property Bending() As BendingValues
        Get
            Bending = _Bending
        End Get
    End Property

    Public ReadOnly Property Pull_ShearPull_Interaction() As Pull_ShearPullInteraction
        Get
            Pull_ShearPull_Interaction = _Pull_ShearPull_Interaction
        End Get
    End Property

    Public Property Status() As Boolean
        Get
            Return _Status
        End Get
        Set(ByVal value As Boolean)
            _Status = value
        End Set
    End Property

End Class
''' <summary>
''' Ordered list of per-load-case results, one entry per added LoadCase_OutResult; Item casts each
''' element back on read.
''' </summary>
Public Class Bolt_OutResult : Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' Caption starts as an empty string rather than Nothing.
    ''' </summary>
    Private _Caption As String = String.Empty
    Public Property Caption() As String
        Get
            Return _Caption
        End Get
        Set(ByVal value As String)
            _Caption = value
        End Set
    End Property

    Default Public Property Item(ByVal index As Integer) As LoadCase_OutResult
        Get
            Return CType(List(index), LoadCase_OutResult)
        End Get
        Set(ByVal Value As LoadCase_OutResult)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Add appends at the end, so the index order follows the order in which results are added.
    ''' </summary>
    Public Sub Add(ByVal objLoadCase_OutResult As LoadCase_OutResult)
        List.Add(objLoadCase_OutResult)
    End Sub
End Class
