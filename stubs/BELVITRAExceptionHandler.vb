' Stand-in for the maker's exception handling library, which no registry serves: only the
' members that ApplicationOptions calls, written from its callers.
Imports System.Runtime.CompilerServices

Namespace LIB_0003.BELVITRAExceptionHandler

    ''' <summary>
    ''' What a ManagedError event carries: a message and the exception behind it.
    ''' </summary>
    Public Class BelvitraIOEventArgs
        Inherits EventArgs

        Public ReadOnly Property Message As String
        Public ReadOnly Property Exception As Exception

        Public Sub New(ByVal message As String, ByVal exception As Exception)
            Me.Message = message
            Me.Exception = exception
        End Sub
    End Class

    Public NotInheritable Class BelvitraIOExceptionHandler

        ''' <summary>
        ''' Full name of the calling method, e.g. Namespace.Class.set_Property.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function CurrentMethodFQN() As String
            Dim caller As Reflection.MethodBase = New StackFrame(1, False).GetMethod()
            Return $"{caller.DeclaringType.FullName}.{caller.Name}"
        End Function
    End Class

    ''' <summary>
    ''' Stored data of T could not be read.
    ''' </summary>
    Public Class CorruptedDataException(Of T)
        Inherits Exception

        Public Sub New()
            MyBase.New($"The stored data of {GetType(T).FullName} is corrupted.")
        End Sub
    End Class

    ''' <summary>
    ''' Stored data of T lacks what the upgrade to the current class version needs.
    ''' </summary>
    Public Class UpgradeDataNotProvidedException(Of T)
        Inherits Exception

        Public Sub New()
            MyBase.New($"The stored data of {GetType(T).FullName} does not provide what its upgrade needs.")
        End Sub
    End Class

    ''' <summary>
    ''' T cannot be written as the class version that is asked for.
    ''' </summary>
    Public Class DowngradeDataNotProvidedException(Of T)
        Inherits Exception

        Public Sub New()
            MyBase.New($"{GetType(T).FullName} cannot be written as an older class version.")
        End Sub
    End Class
End Namespace
