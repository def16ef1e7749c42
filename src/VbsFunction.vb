''' <summary>
''' Spells a Decimal amount as Vietnamese words for money. DichSo cuts the amount into billions,
''' millions, thousands and a last group below one thousand. It has DichNghin spell each nonzero
''' group, fills zero groups that sit between nonzero ones with "không" phrases, and ends with "đồng
''' chẵn.". DichNghin and DichTram split a number into decimal digits and apply the same spoken
''' rules for tens and units, while DichTram reads only the hundreds, tens and units digits.
''' </summary>
Public Class VbsFunction

#Region "Đổi số ra chữ"
    Public Function DichSo(ByVal VarSo As Decimal) As String
        Dim Ty, Trieu, Ngan As Decimal
        ' Each Int division takes the whole count of a unit and the subtraction keeps the rest, so
        ' 2,003,004,005 gives Ty=2, Trieu=3, Ngan=4 and VarSo=5.
        Ty = Int(VarSo / 1000000000)
        VarSo = VarSo - Ty * 1000000000
        Trieu = Int(VarSo / 1000000)
        VarSo = VarSo - Trieu * 1000000
        Ngan = Int(VarSo / 1000)
        VarSo = VarSo - Ngan * 1000
        Dim dtemp As String
        dtemp = ""

        If (Ty > 0) Then
            dtemp = DichNghin(Ty) + " tỉ "
        End If

        If (Trieu > 0) Then
            dtemp = dtemp + DichNghin(Trieu) + " triệu "
        Else
            ' A zero millions group is spoken only when billions come before it and something
            ' nonzero follows, so 5,000,000,007 gets "không triệu".
            If ((Ty > 0) And ((Ngan > 0) Or (VarSo > 0))) Then
                dtemp = dtemp + " không triệu "
            End If
        End If

        If (Ngan > 0) Then
            dtemp = dtemp + DichNghin(Ngan) + " ngàn "
        Else
            ' A zero thousands group is likewise spoken only between a higher nonzero group and a
            ' nonzero last group, so 1,000,005 reads "một triệu không ngàn không trăm linh năm".
            If (((Ty > 0) Or (Trieu > 0)) And (VarSo > 0)) Then
                dtemp = dtemp + " không ngàn "
            End If
        End If

        ' When a higher group exists, the last group is padded to three spoken digits, so 1005
        ' becomes "một ngàn không trăm linh năm" rather than "một ngàn năm", and 1020 gets "không
        ' trăm" before "hai mươi".
        If ((VarSo < 10) And (VarSo > 0) And ((Ty > 0) Or (Trieu > 0) Or (Ngan > 0))) Then
            dtemp = dtemp + " không trăm linh " + DichNghin(VarSo)
        End If

        If ((VarSo >= 10) And (VarSo < 100) And ((Ty > 0) Or (Trieu > 0) Or (Ngan > 0))) Then
            dtemp = dtemp + " không trăm " + DichNghin(VarSo)
        End If

        If ((VarSo >= 100) And ((Ty > 0) Or (Trieu > 0) Or (Ngan > 0))) Then
            dtemp = dtemp + DichNghin(VarSo)
        End If

        ' With no higher group the amount is below one thousand and is spelled directly, with zero
        ' read as "không".
        If ((Ty = 0) And (Trieu = 0) And (Ngan = 0)) Then
            dtemp = IIf(VarSo = 0, " không ", DichNghin(VarSo))
        End If

        ' The pieces carry their own leading and trailing spaces, so the joins leave double spaces
        ' that are trimmed and collapsed before the currency suffix is added.
        Return Trim(dtemp).Replace("  ", " ") + " đồng chẵn."
    End Function

    ''' <summary>
    ''' C4 is the thousands digit, C3 the hundreds, C2 the tens and C1 the units; Chu(0) is never
    ''' read because zero digits are handled separately.
    ''' </summary>
    Private Function DichNghin(ByVal Varnumber As Decimal) As String
        Dim C1, C2, C3, C4 As Byte
        Dim Chu(9) As String
        Chu(1) = "một" : Chu(2) = "hai" : Chu(3) = "ba" : Chu(4) = "bốn" : Chu(5) = "năm"
        Chu(6) = "sáu" : Chu(7) = "bảy" : Chu(8) = "tám" : Chu(9) = "chín"
        C4 = Convert.ToByte(Int(Varnumber / 1000))
        Varnumber = Varnumber - C4 * 1000

        C3 = Convert.ToByte(Int(Varnumber / 100))
        Varnumber = Varnumber - C3 * 100

        C2 = Convert.ToByte(Int(Varnumber / 10))
        Varnumber = Varnumber - C2 * 10

        C1 = Convert.ToByte(Varnumber)
        Dim dtemp As String
        dtemp = ""
        If (C4 > 0) Then dtemp = Chu(C4) + " ngàn "

        If (C3 > 0) Then
            dtemp = dtemp + Chu(C3) + " trăm "
        Else
            ' A zero hundreds digit is spoken only after a thousands digit when tens or units
            ' follow, so 2034 gives "hai ngàn không trăm ba mươi tư".
            If ((C4 > 0) And ((C2 > 0) Or (C1 > 0))) Then dtemp = dtemp + " không trăm "
        End If

        If (C2 > 0) Then
            ' A tens digit of one reads "mười", and a following five becomes "lăm", so 215 gives
            ' "hai trăm mười lăm".
            If (C2 = 1) Then
                If (C1 = 5) Then
                    dtemp = dtemp + " mười lăm "
                Else
                    dtemp = dtemp + " mười " & IIf(C1 > 0, Chu(C1), "")
                End If

            Else
                ' After other tens digits, units one, four and five take the forms "mốt", "tư" and
                ' "lăm", so 41 gives "bốn mươi mốt" and 54 gives "năm mươi tư".
                If ((C1 = 1) Or (C1 = 4) Or (C1 = 5)) Then
                    If C1 = 1 Then dtemp = dtemp + " " + Chu(C2) + " mươi mốt "
                    If C1 = 4 Then dtemp = dtemp + " " + Chu(C2) + " mươi tư "
                    If C1 = 5 Then dtemp = dtemp + " " + Chu(C2) + " mươi lăm "
                Else
                    dtemp = dtemp + " " + Chu(C2) + " mươi " & IIf(C1 > 0, Chu(C1), "")
                End If

            End If
        Else
            ' With no tens digit, units after a hundreds or thousands digit are joined by "linh",
            ' with four read as "tư", so 104 gives "một trăm linh tư".
            If ((C4 > 0) Or (C3 > 0)) Then
                dtemp = dtemp & IIf(C1 > 0, " linh ", "") & IIf(C1 > 0, IIf(C1 = 4, " tư ", " " + Chu(C1)), "")
            End If
        End If

        ' A number below ten is read as its single digit word, with zero read as "không".
        If ((C4 = 0) And (C3 = 0) And (C2 = 0)) Then dtemp = IIf(C1 = 0, " không ", Chu(C1))
        Return Trim(dtemp)
    End Function

    ''' <summary>
    ''' Follows the same rules as DichNghin for three digits; when there is no hundreds digit, the
    ''' tens branches build the text from empty.
    ''' </summary>
    Private Function DichTram(ByVal Varnumber As Decimal) As String
        Dim C1, C2, C3 As Byte
        Dim Chu(9) As String
        Chu(1) = "một" : Chu(2) = "hai" : Chu(3) = "ba" : Chu(4) = "bốn" : Chu(5) = "năm"
        Chu(6) = "sáu" : Chu(7) = "bảy" : Chu(8) = "tám" : Chu(9) = "chín"
        C3 = Convert.ToByte(Int(Varnumber / 100))
        Varnumber = Varnumber - C3 * 100

        C2 = Convert.ToByte(Int(Varnumber / 10))
        Varnumber = Varnumber - C2 * 10

        C1 = Convert.ToByte(Varnumber)
        Dim ltemp As String
        ltemp = ""
        If (C3 > 0) Then ltemp = Chu(C3) + " trăm "

        If (C2 > 0) Then
            If (C2 = 1) Then
                If (C3 > 0) Then
                    If (C1 = 5) Then
                        ltemp = ltemp + " mười lăm "
                    Else
                        ltemp = ltemp + " mười " & IIf(C1 > 0, Chu(C1), "")
                    End If
                Else
                    If (C1 = 5) Then
                        ltemp = " mười lăm "
                    Else
                        ltemp = " mười " & IIf(C1 > 0, Chu(C1), "")
                    End If
                End If
            Else
                If (C3 > 0) Then
                    If ((C1 = 1) Or (C1 = 4) Or (C1 = 5)) Then
                        If C1 = 1 Then ltemp = ltemp + " " + Chu(C2) + " mươi mốt "
                        If C1 = 4 Then ltemp = ltemp + " " + Chu(C2) + " mươi tư "
                        If C1 = 5 Then ltemp = ltemp + " " + Chu(C2) + " mươi lăm "
                    Else
                        ltemp = ltemp + " " + Chu(C2) + " mươi " & IIf(C1 > 0, Chu(C1), "")
                    End If
                Else
                    If ((C1 = 1) Or (C1 = 4) Or (C1 = 5)) Then
                        If C1 = 1 Then ltemp = ltemp + Chu(C2) + " mươi mốt "
                        If C1 = 4 Then ltemp = ltemp + Chu(C2) + " mươi tư "
                        If C1 = 5 Then ltemp = ltemp + Chu(C2) + " mươi lăm "
                    Else
                        ltemp = Chu(C2) + " mươi " & IIf(C1 > 0, Chu(C1), "")
                    End If
                End If

            End If
        Else
            If (C3 > 0) Then
                ltemp = ltemp & IIf(C1 > 0, " linh ", "") & IIf(C1 > 0, IIf(C1 = 4, " tư ", " " + Chu(C1)), "")
            End If
        End If

        If ((C3 = 0) And (C2 = 0)) Then ltemp = IIf(C1 = 0, " không ", Chu(C1))
        Return Trim(ltemp)
    End Function

#End Region
End Class
