''' <summary>
''' Declares two enums; member order fixes each underlying integer value from zero, so inserting a
''' member renumbers later ones.
''' </summary>
Public Enum eBolzenTyp
  HAB_H
  HAB_S
  HAB_MH
  HAB_MS
End Enum
Public Enum eFailureMode
  Steel_Failure
  Pullout_Failure
  Concrete_Failure
  localConcrete_break
  Steel_failure_transverseToload
  Concrete_failure_LAS
  Anchor_reinforcement
  Concrete_edge_failure_2
  NONE_9
  Maximum_loaded_side
  Tensile_traverse_tensile_interaction
  Bending
  NONE
End Enum
