' Stand-in for the maker's library that holds PropertiesManagement, which no registry serves:
' only the members that ApplicationOptions calls, written from its callers.
Imports LIB_0003.BELVITRAExceptionHandler

Namespace BELVITRA.Utility

    ''' <summary>
    ''' Base class of an options object: keeps its change flag and reports a refused value through
    ''' the ManagedError event.
    ''' </summary>
    Public MustInherit Class PropertiesManagement

        ''' <summary>
        ''' When changed options take effect; None while nothing is pending.
        ''' </summary>
        Public Enum WhenApplyingChangesEnum
            None
            Soon
        End Enum

        ''' <summary>
        ''' Set by a setter that took a new value.
        ''' </summary>
        Protected _HaveChanged As Boolean

        ''' <summary>
        ''' Raised when a value is refused; the object keeps its old value.
        ''' </summary>
        Public Event ManagedError As EventHandler(Of BelvitraIOEventArgs)

        Protected Sub OnManagedError(ByVal e As BelvitraIOEventArgs)
            RaiseEvent ManagedError(Me, e)
        End Sub
    End Class
End Namespace
