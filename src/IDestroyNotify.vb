''' <summary>
''' Declares one callback, OnDestroyed, which IEstabObjectEditor inherits.
''' </summary>
Public Interface IDestroyNotify
    Sub OnDestroyed()
End Interface
