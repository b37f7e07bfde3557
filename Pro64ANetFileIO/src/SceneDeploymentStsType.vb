''' <summary>
''' Implicit values are 0 to 2, so an unset status reads as DEPLOYMENT_ONGOING.
''' </summary>
Public Enum SceneDeploymentStsType
    DEPLOYMENT_ONGOING = 0
    DEPLOYMENT_COMPLETE
    DEPLOYMENT_ERROR
End Enum
