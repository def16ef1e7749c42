Module Program

    ' Prints each number given on the command line beside its reading in words.
    Sub Main(ByVal args As String())
        Dim so As New VbsFunction()
        For Each arg As String In args
            Console.WriteLine(arg & ": " & so.DichSo(CDec(arg)))
        Next
    End Sub

End Module
