Module stdLibrary
    Function Version() As String
        Return "Version " + My.Application.Info.Version.ToString
    End Function

    ''' <summary>
    ''' Returns the characters before the first space, after trimming the input. Only the space
    ''' character separates words, so tabs stay inside a word. Blank or empty input gives "". For "
    ''' AB CD" the result is "AB".
    ''' </summary>
    Function Read1stWord(SRG As String) As String
        Dim sWK As String
        Dim iWK As Integer
        Dim sWRK As String

        sWK = ""
        sWRK = Trim(SRG)
        If sWRK <> "" Then
            For iWK = 1 To Len(sWRK)
                If Mid(sWRK, iWK, 1) = Space(1) Then
                    Exit For
                End If
                sWK = sWK + Mid(sWRK, iWK, 1)
            Next iWK
        End If
        Return sWK
    End Function

    ''' <summary>
    ''' Skips the first word and the one space after it, then reads the first word of the rest.
    ''' Read1stWord trims that rest, so extra spaces between the first two words do no harm. "AB  CD
    ''' EF" gives "CD", and one-word input gives "".
    ''' </summary>
    Function Read2ndWord(SRG As String) As String
        Dim sWRK As String
        sWRK = Trim(SRG)

        Return Read1stWord(Mid(sWRK, Len(Read1stWord(sWRK)) + 2))
    End Function

    ''' <summary>
    ''' Applies the Read2ndWord skip twice, once for the first word and once for the second, then
    ''' reads the next word. With single spaces between the words, "AB CD EF" gives "EF".
    ''' </summary>
    Function Read3rdWord(SRG As String) As String
        Dim sWRK1 As String
        Dim sWRK2 As String

        sWRK1 = Trim(SRG)
        sWRK2 = Mid(sWRK1, Len(Read1stWord(sWRK1)) + 2)
        Return Read1stWord(Mid(sWRK2, Len(Read1stWord(sWRK2)) + 2))
    End Function

    ''' <summary>
    ''' Trims the ends, then turns each run of spaces inside the text into a single space.
    ''' </summary>
    Function XTrim(SRG As String) As String
        Dim sWRK As String
        Dim bFlg As Boolean
        Dim iWK As Integer

        sWRK = Trim(SRG)
        bFlg = False

        ' Each pass removes one space from the first pair it finds and starts scanning again from
        ' the beginning. The loop ends on the first pass that finds no pair. "A   B" takes two
        ' passes: first "A  B", then "A B".
        Do While Len(sWRK) >= 2
            bFlg = False
            For iWK = 1 To Len(sWRK)
                If Mid(sWRK, iWK, 2) = Space(2) Then
                    'スペースが２個あり
                    sWRK = Mid(sWRK, 1, iWK) + Mid(sWRK, iWK + 2)
                    bFlg = True
                    Exit For
                End If
            Next
            If bFlg = False Then
                Exit Do
            End If
        Loop

        Return sWRK
    End Function

    Sub Inc(ByRef AA As Integer)
        AA = AA + 1
    End Sub

    Function Higher(AA As Integer, BB As Integer) As Integer
        If AA > BB Then
            Higher = AA
        Else
            Higher = BB
        End If
    End Function

    Function Lower(AA As Integer, BB As Integer) As Integer
        If AA < BB Then
            Lower = AA
        Else
            Lower = BB
        End If
    End Function

    ''' <summary>
    ''' Adds each character's code into SUM, which belongs to the caller and carries over from call
    ''' to call. SUM is reduced modulo 65536 after every addition. The string is returned unchanged,
    ''' so the call can wrap a value that is being written. With SUM = 65530 and "AB", adding 65
    ''' gives 59, then adding 66 gives 125.
    ''' </summary>
    Function CalcSum(SRG As String, ByRef SUM As Long) As String
        Dim iWK As Integer

        For iWK = 1 To Len(SRG)
            SUM = (SUM + Asc(Mid(SRG, iWK, 1))) Mod 65536
        Next iWK
        Return SRG
    End Function

    Function RmvNasi(ByVal SRG As String) As String
        Dim sWK As String

        ' Only an exact match after trimming becomes empty. Any other text, including its
        ' surrounding spaces, is returned as given.
        If Trim(SRG) = "なし" Then
            sWK = ""
        Else
            sWK = SRG
        End If
        Return sWK
    End Function

    Function RmvDblQuot(ByVal SRG As String) As String
        Dim sWK As String

        sWK = SRG
        ' Removes at most one quote from each end, and the two ends are checked separately. A
        ' string with only a leading quote loses just that quote, and a lone quote becomes "".
        If Mid(sWK, 1, 1) = """" Then
            sWK = Mid(sWK, 2)
        End If
        If Right(sWK, 1) = """" Then
            sWK = Mid(sWK, 1, Len(sWK) - 1)
        End If
        Return sWK
    End Function

    Function RmvPathName(ByVal SRG As String) As String
        Dim iWK As Integer
        Dim sWK As String

        sWK = SRG
        ' Each backslash found moves the start past it, so the text after the last backslash is
        ' returned. "C:\A\B.TXT" gives "B.TXT". Input with no backslash comes back whole, and a
        ' trailing backslash gives "".
        For iWK = 1 To Len(SRG)
            If Mid(SRG, iWK, 1) = "\" Then
                sWK = Mid(SRG, iWK + 1)
            End If
        Next iWK
        Return sWK
    End Function

    Function PickOutIONumber(ByVal SRG As String) As String
        Dim sWRK As String

        ' A leading "[" marks a bracketed first token, so the number is taken from the second
        ' word; "[X] 12" gives "12". Otherwise the first word is the number.
        If Mid(SRG, 1, 1) = "[" Then
            sWRK = Read2ndWord(SRG)
        Else
            sWRK = Read1stWord(SRG)
        End If
        Return sWRK
    End Function

    Function PickOutSPrm(ByVal SRG As String) As String
        Dim sWRK As String

        ' Only text starting with an uppercase "S" yields its second word. Anything else,
        ' including a lowercase "s", gives "".
        If Mid(SRG, 1, 1) = "S" Then
            sWRK = Read2ndWord(SRG)
        Else
            sWRK = ""
        End If

        Return sWRK
    End Function

    'LNG文字を取り出し返す
    Function CnvHankaku(ByVal SRG As String, LNG As Integer) As String
        Return Mid(SRG, 1, LNG)
    End Function

    'HEX3文字チェック
    'True    HEX3文字である
    'False   HEX3文字ではない
    Function TestHex3Chars(SRG As String) As Boolean
        Dim bFlg As Boolean
        Dim c As String

        ' Each character must be a digit or an uppercase A to F. Lowercase letters fail, so "1AF"
        ' passes and "1af" does not.
        bFlg = True
        If Len(SRG) <> 3 Then
            bFlg = False
        Else
            For i As Integer = 1 To 3
                c = Mid(SRG, i, 1)
                Select Case c
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    Case "A", "B", "C", "D", "E", "F"
                    Case Else
                        bFlg = False
                        Exit For
                End Select
            Next i
        End If

        TestHex3Chars = bFlg
    End Function

    Function TestDec5Chars65535(ByVal SRG As String) As Boolean

        TestDec5Chars65535 = False
        ' The digit check lets five-digit values up to 99999 through, so the numeric bound is
        ' applied afterwards. "65535" passes and "70000" fails.
        If TestDec5Chars(SRG) Then
            If Val(SRG) <= 65535 Then
                TestDec5Chars65535 = True
            End If
        End If
    End Function

    'DEC5文字であればTrue 先頭0あり
    Function TestDec5Chars(ByVal SRG As String) As Boolean
        Dim iWK As Integer
        Dim sWK As String

        TestDec5Chars = True
        If Len(SRG) > 5 Then
            TestDec5Chars = False
        Else
            For iWK = 1 To Len(SRG)
                sWK = Mid(SRG, iWK, 1)
                Select Case sWK
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    Case Else
                        TestDec5Chars = False
                        Exit Function
                End Select
            Next iWK
            ' Leading zeros are rejected so that each value has only one spelling. "0" alone is
            ' allowed, "70" passes and "007" fails.
            If SRG = "00" Or SRG = "000" Or SRG = "0000" Or SRG = "00000" Then
                TestDec5Chars = False
            ElseIf SRG <> "0" And Left(SRG, 1) = "0" Then      '2022.6.14 "00"チェックを挟んだ
                TestDec5Chars = False
            End If
        End If

    End Function

    Function Plus(ByVal AA As Integer, ByVal BB As Integer) As Integer
        If AA < BB Then
            Plus = BB
        Else
            Plus = AA
        End If
    End Function

    Function TrmHan12(ByVal SRG As String) As String

        Dim SS As String
        Dim iLN As Integer
        Dim iWK As Integer
        Dim iASC As System.UInt64
        Dim last As System.UInt64

        ' Builds a result exactly 12 display columns wide, cutting the text or padding it with
        ' spaces.
        SS = ""

        'ASCII=126以下＋ｶﾀｶﾅ+'-'は０５０７追加　かなのための削除コード
        iLN = 0
        For iWK = 0 To Len(SRG) - 1
            ' Width rule: code 126 or below or half-width katakana (65377 to 65439) takes one column,
            ' anything else two. The loop always exits at 11 or 12 columns, so the result never
            ' goes past 12.
            iASC = AscW(SRG.Substring(iWK, 1))
            If iASC <= 126 Or 65377 <= iASC And iASC <= 65439 Then
                iLN += 1
            Else
                iLN += 2
            End If
            If iLN = 12 Then   'iLN==12ならば、最終と判断
                SS = SRG.Substring(0, iWK + 1)  'SSを取り出し
                TrmHan12 = SS
                Exit Function
            ElseIf iLN = 11 Then
                If iWK = Len(SRG) - 1 Then
                    SS = SRG.Substring(0, iWK + 1) + " "
                    TrmHan12 = SS
                    Exit Function
                End If
                ' Reading the next character stays in range because the case where iWK is the last
                ' index has already returned.
                last = AscW(SRG.Substring(iWK + 1, 1))
                If last <= 126 Or 65377 <= last And last <= 65439 Then
                    SS = SRG.Substring(0, iWK + 2)  'SSを取り出し
                    TrmHan12 = SS
                    Exit Function
                Else
                    SS = SRG.Substring(0, iWK + 1) + " "
                    TrmHan12 = SS
                    Exit Function
                End If
            End If
        Next iWK
        'ここにくるときは、実際12文字以下
        TrmHan12 = SRG + Space(12 - iLN)
    End Function

    '65535までの10進5文字、HEX5文字
    Function TestDecHex5Chars65535(ByVal SRG As String) As Boolean

        TestDecHex5Chars65535 = False
        ' Either form is accepted before the bound check. Decimal "70000" passes the digit check
        ' but fails the bound.
        If TestDec5Chars(SRG) Or TestHex5Chars(SRG) Then
            If Val(SRG) <= 65535 Then
                TestDecHex5Chars65535 = True
            End If
        End If
    End Function

    Function TestHex5Chars(ByVal SRG As String) As Boolean

        Dim iWK As Integer
        Dim sWK As String

        ' Accepts a "$" followed by up to four uppercase hex digits, five characters at most.
        ' "$FFFF" passes, while "$ffff" and "$10000" fail.
        TestHex5Chars = True
        If Len(SRG) > 5 Then
            TestHex5Chars = False
        ElseIf Mid(SRG, 1, 1) <> "$" Then
            TestHex5Chars = False
        Else
            For iWK = 2 To Len(SRG)
                sWK = Mid(SRG, iWK, 1)
                Select Case sWK
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    Case "A", "B", "C", "D", "E", "F"
                    Case Else
                        TestHex5Chars = False
                        Exit Function
                End Select
            Next iWK
        End If

    End Function

End Module
