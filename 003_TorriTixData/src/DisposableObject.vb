''' <summary>
''' Base class for the dispose pattern. Subclasses override the two hooks and call the base
''' versions.
''' </summary>
Public Class DisposableObject
    Implements IDisposable

    Property Disposed As Boolean

    ''' <summary>
    ''' Don't forget to call base.DisposeManagedResources() when overriding this method
    ''' </summary>
    Protected Overridable Sub DisposeManagedResources()

    End Sub

    ''' <summary>
    ''' Don't forget to call base.DisposeUnmanagedResources() when overriding this method
    ''' </summary>
    Protected Overridable Sub DisposeUnmanagedResources()

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DisposeInternal(True)
        ' No finalizer is declared here, so DisposeInternal is only reached with True.
        GC.SuppressFinalize(Me)
    End Sub

    Private Sub DisposeInternal(ByVal disposing As Boolean)
        ' The flag makes repeated Dispose calls do nothing.
        If Not Me.Disposed Then
            If disposing Then
                Me.DisposeManagedResources()
            End If

            Me.DisposeUnmanagedResources()
            ' The flag is set only after both hooks finish. If a hook throws, it stays False and a
            ' later Dispose retries.
            Me.Disposed = True
        End If
    End Sub

    ''' <summary>
    ''' Nothing entries are skipped, and each exception is swallowed so that one failing object does
    ''' not stop the rest.
    ''' </summary>
    Protected Sub DisposeObjects(ParamArray objects As IDisposable())
        For Each obj In objects
            If obj IsNot Nothing Then
                Try
                    obj.Dispose()
                Catch
                End Try
            End If
        Next
    End Sub
End Class
