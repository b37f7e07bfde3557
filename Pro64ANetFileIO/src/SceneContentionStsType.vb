''' <summary>
''' Values run from 0 to 4, so an unset status reads as CONTENTION_CHECK.
''' </summary>
Public Enum SceneContentionStsType
    CONTENTION_CHECK = 0
    CONTENTION_REMOVAL_MOVING
    CONTENTION_REMOVAL_STUCK
    CONTENTION_REMOVED
    CONTENTION_ERROR
End Enum
