Module modKI

    ''' <summary>
    ''' Gibt einen Prozentwert zurück, wie weit die beiden Reifen (Profilname) übereinstimmen
    ''' </summary>
    ''' <param name="String1">Stimmigkeit zwischen String 1 und 2</param> 
    ''' <param name="String2">Stimmigkeit zwischen String 1 und 2</param> 
    ''' <returns></returns>
    Public Function GetStringMatchInProzent(ByVal String1 As String, ByVal String2 As String) As Integer

        Dim MyChar As String
        Dim Result As Integer = 0
        Dim Value1 As Long = 0
        Dim Value2 As Long = 0

        Try
            'String1 und String2 in Array umwandeln für den Vergleich
            Dim arrString1 As String() = (From c As Char In String1 Select s = c.ToString()).ToArray()
            Dim arrString2 As String() = (From c As Char In String2 Select s = c.ToString()).ToArray()

            ' Each inserted space adds 32 to the sum, so strings of different length drift apart
            ' faster.
            String1 = ""
            For Each MyChar In arrString1
                String1 += " " & MyChar
            Next
            String2 = ""
            For Each MyChar In arrString2
                String2 += " " & MyChar
            Next

            For i As Integer = 0 To String1.Length - 1
                Value1 = Value1 + Asc(String1.Chars(i))
            Next

            For i As Integer = 0 To String2.Length - 1
                Value2 = Value2 + Asc(String2.Chars(i))
            Next

            If Value1 > Value2 Then
                Result = CInt(100 / Value1 * Value2)
                ' When rounding reaches 100 but the sums differ in their last two digits, 99 is
                ' reported; e.g. sums 10040 and 10000 give 99.6, rounded to 100, then lowered to
                ' 99.
                If Result = 100 And CDbl(Value1.ToString().Substring(Value1.ToString().Length - 2)) <> CDbl(Value2.ToString().Substring(Value2.ToString().Length - 2)) Then
                    Result = 99
                End If
            Else
                Result = CInt(100 / Value2 * Value1)
                If Result = 100 And CDbl(Value1.ToString().Substring(Value1.ToString().Length - 2)) <> CDbl(Value2.ToString().Substring(Value2.ToString().Length - 2)) Then
                    Result = 99
                End If
            End If
            If Result = 100 And Not String.Equals(String1, String2) Then
                Result = 99
            End If
        Catch ex As Exception

        End Try

        ' On any exception, such as Nothing input or two empty strings where 100 / 0 × 0 gives NaN
        ' and CInt fails, the result stays 0.
        GetStringMatchInProzent = Result

    End Function

End Module
