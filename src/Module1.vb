' Command-line entry point that runs the resizer and returns its exit code.
Option Explicit On

Module Module1

    Function Main(ByVal CmdArgs() As String) As Integer
        Dim Form1 As New Form1

        On Error GoTo Err

        ' Any other argument count, or a failed CInt or CBool conversion, returns 1.
        If CmdArgs.Length = 5 Then
            If Form1.ImageSizeInterporate(CInt(CmdArgs(0)), CInt(CmdArgs(1)), CBool(CmdArgs(2)), CmdArgs(3), CBool(CmdArgs(4))) = 0 Then
                Return 0
            Else
                Return 1
            End If
        End If
Err:
        Return 1
    End Function

End Module
