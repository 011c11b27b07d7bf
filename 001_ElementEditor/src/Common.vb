' Holds process-wide shared state: a runtime flag and the current GData instance.
Imports ElementGeneric

Friend Class Common
    Friend Shared IsRuntime As Boolean
    Friend Shared GData As GData
End Class
