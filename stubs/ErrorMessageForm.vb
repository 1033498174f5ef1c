' Stand-in for the client's error message form, which can't be had: it writes each message as one
' line to standard output instead of showing it.
Namespace FlexFlow.ffInterfaces

    Public Interface IFFErrorMessageForm
        Sub RaiseError(ByVal ex As Exception, Optional ByVal extraText As String = "", Optional ByVal source As String = "")
        Sub RaiseError(ByVal message As String, Optional ByVal extraText As String = "", Optional ByVal source As String = "")
        Sub RaiseError(ByVal code As Integer, Optional ByVal extraText As String = "", Optional ByVal source As String = "")
    End Interface

End Namespace

Namespace ErrorMessage_Form

    Public Class ErrorMessageFormLoader
        Public Shared Function GetErrorMessageForm() As FlexFlow.ffInterfaces.IFFErrorMessageForm
            Return New ConsoleErrorMessageForm()
        End Function
    End Class

    Friend Class ConsoleErrorMessageForm
        Implements FlexFlow.ffInterfaces.IFFErrorMessageForm

        Public Sub RaiseError(ByVal ex As Exception, Optional ByVal extraText As String = "", Optional ByVal source As String = "") Implements FlexFlow.ffInterfaces.IFFErrorMessageForm.RaiseError
            Write(ex.Message, extraText, source)
        End Sub

        Public Sub RaiseError(ByVal message As String, Optional ByVal extraText As String = "", Optional ByVal source As String = "") Implements FlexFlow.ffInterfaces.IFFErrorMessageForm.RaiseError
            Write(message, extraText, source)
        End Sub

        ''' <summary>A message code shows its text from the station data, then the extra text.</summary>
        Public Sub RaiseError(ByVal code As Integer, Optional ByVal extraText As String = "", Optional ByVal source As String = "") Implements FlexFlow.ffInterfaces.IFFErrorMessageForm.RaiseError
            Write(code & " " & FlexFlow.ConfigurationMgr.GetMessageFromCode(code), extraText, source)
        End Sub

        Private Sub Write(ByVal text As String, ByVal extraText As String, ByVal source As String)
            Dim line As String = "MESSAGE " & text
            If extraText <> "" Then line &= " " & extraText
            If source <> "" Then line &= " (" & source & ")"
            Console.WriteLine(line)
        End Sub
    End Class

End Namespace
