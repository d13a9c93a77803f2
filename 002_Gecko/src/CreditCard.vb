''' <summary>
''' Runs a mod-10 checksum on a card number held as a Long and returns 1 if it passes or 0 if not,
''' with MultipliedBy giving each position its weight and math cutting a quotient down to its whole
''' part.
''' </summary>
Public Class CreditCard
    Public Function Checkroute(ByVal a_num_l As Long)

        Dim Digit(19) As Integer
        Dim Product(19) As Integer
        Dim Multiplier As Integer
        Dim Total As Integer
        Dim i As Integer
        Dim ProdTotal() As Integer
        Dim Intermed As Integer
        Dim r_num_s As String

        i = 0
        Multiplier = 2

        '    pad to 20 digits
        r_num_s = Format(a_num_l, "00000000000000000000")

        'take every digit
        For i = 0 To 18
            'multiply every second digit by 2
            Digit(i) = Mid(r_num_s, r_num_s.Length - i, 1) * MultipliedBy(i + 1)
        Next i

        ReDim ProdTotal(19)
        For i = 0 To 18
            Try
                If Digit(i) < 10 Then
                    ProdTotal(i) = Digit(i)
                Else
                    ' Adds the two digits of a product: for 14, math(1.4) returns 1.4, so the sum
                    ' is 5.4, which rounds to 5 when stored; for 18, CInt(1.8) is 2, so math
                    ' returns 1 and the sum is 9.
                    ProdTotal(i) = math(Digit(i) / 10) + (Digit(i) Mod 10)
                End If
            Catch ex As Exception
                ProdTotal(i) = 0
            End Try

            Total = Total + ProdTotal(i)
        Next i

        If Total Mod 10 = 0 Then
            Checkroute = 1
        Else
            Checkroute = 0
        End If
    End Function
    Private Function MultipliedBy(ByVal a_num_i As Integer)
        If a_num_i Mod 2 <> 0 Then
            MultipliedBy = 1
        Else
            MultipliedBy = 2
        End If
    End Function
    Private Function math(ByVal a_num_i As Double)
        ' CInt rounds rather than truncates, so a value that rounded upward is stepped back by
        ' one.
        If (a_num_i < CInt(a_num_i)) Then
            math = CInt(a_num_i) - 1
        Else
            math = a_num_i
        End If
    End Function
End Class
