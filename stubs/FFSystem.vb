' Stand-in for the client's FFSystem assembly, which can't be had: only what Assign calls.
Namespace FFSystem

    ''' <summary>
    ''' An error that the station's managers raise; the forms show it through the error form.
    ''' </summary>
    Public Class FFException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
