' Stand-in for the Windows taskbar's progress (Microsoft.WindowsAPICodePack.Taskbar), which is not
' to be had here: it writes the progress it is given to standard output.
Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Class TaskbarManager

        Public Shared ReadOnly Property Instance As New TaskbarManager

        Public Sub SetProgressValue(currentValue As Integer, maximumValue As Integer)
            Console.WriteLine("SetProgressValue " & currentValue & " " & maximumValue)
        End Sub

    End Class

End Namespace
