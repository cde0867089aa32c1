''' <summary>
''' Starts Form3, or Form2 when the first argument is Form2.
''' </summary>
Module Program

    Sub Main(ByVal args() As String)
        If args.Length > 0 AndAlso args(0) = "Form2" Then
            Application.Run(New Form2)
        Else
            Application.Run(New Form3)
        End If
    End Sub

End Module
