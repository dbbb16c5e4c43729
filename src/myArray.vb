Module myArray

    ''' <summary>
    ''' Removes by value: each Remove drops the first equal item. Elements must be strings.
    ''' </summary>
    Function removeAt(ByRef _Ar As Array, ByVal _start As Integer, Optional ByVal _end As Integer = 0) As Object
        Dim tp As Type = _Ar.GetType
        Dim _AL As New ArrayList(_Ar)
        Dim i As Integer

        ' An _end of 0 removes only the item at _start.
        If _end <> 0 Then
            For i = _start To _end
                _AL.Remove(_Ar(i))
            Next
        Else
            _AL.Remove(_Ar(_start))
        End If

        Return DirectCast(_AL.ToArray(GetType(String)), String())
    End Function

End Module
