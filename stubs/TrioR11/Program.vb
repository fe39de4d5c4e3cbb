Module Program
    Function Main() As Integer
        Return 1
    End Function
End Module
