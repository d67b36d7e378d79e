''' <summary>
''' Turns a string into a substitution cipher with a four-digit decimal checksum on the end,
''' optionally written as hex text, and turns it back, returning an empty string when the checksum
''' does not match. KSPMakeKey picks a character table by key type, and DoSwapKey copies that table
''' into the module-level key buffer LocKeyAscii and applies the type's fixed swaps. Every encrypt
''' and decrypt call rebuilds this shared buffer first, so it always holds the key type used last.
''' DoCrypt1 replaces each character with the key character a position-dependent distance further
''' along the key, and DoDeCrypt1 moves the same distance back. Both sides sum the plaintext
''' positions into the checksum. The hex wrappers call KSPDoCrypt and KSPDoDeCrypt and return an
''' empty string on any exception.
''' </summary>
Module KSPCrypt
    ''' <summary>
    ''' Key type numbers for the callers; KSPMakeKey and the Select Case blocks test the literals 1
    ''' to 5 rather than these names.
    ''' </summary>
    Public Const C_KeyNo_1 As Integer = 1
    Public Const C_KeyNo_2UPLOAD As Integer = 2
    Public Const C_KeyNo_3DB As Integer = 3
    Public Const C_KeyNo_4DWLOAD As Integer = 4
    Public Const C_KeyNo_5INTERNAL2 As Integer = 5
    ''' <summary>
    ''' Shared by every cipher call and set only by DoSwapKey; it stays 0 until the first key is
    ''' built.
    ''' </summary>
    Private LocKeyLen As Integer
    ''' <summary>
    ''' Working key with 101 slots, so a base table longer than 101 characters would overflow the
    ''' copy in DoSwapKey.
    ''' </summary>
    Private LocKeyAscii(100) As Byte
    ''' <summary>
    ''' Base alphabet for key types 1 to 3; its 79 characters give LocKeyLen 78.
    ''' </summary>
    Private LocConvTable1 As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz.,- !""#$%&'()*+/:"
    ''' <summary>
    ''' Base alphabet for key type 4; key type 5 uses LocConvTable3, which holds the same characters
    ''' in the same order.
    ''' </summary>
    Private LocConvTable2 As String = "dcbajiXWVUTSRQZYkl89opHGFEDCBAJI07-.POLNMK,mnxwvutsrqzy635421hgfe"
    Private LocConvTable3 As String = "dcbajiXWVUTSRQZYkl89opHGFEDCBAJI07-.POLNMK,mnxwvutsrqzy635421hgfe"

    ''' <summary>
    ''' Every cipher character comes from a key table and every checksum character is a digit, so
    ''' all codes are at least 0x20 and each one becomes exactly two lowercase hex digits, which
    ''' KSPDoDeCryptHex depends on when it reads pairs. An empty source or a key type outside 1 to 5
    ''' gives an empty string.
    ''' </summary>
    Public Function KSPDoCryptHex(ByVal intKeyType As Integer, ByVal sSrc As String) As String
        Dim Int32ChkSum As Integer = 0
        Dim sResult As String = ""

        Dim sTmp As String
        Dim bData As Byte
        Dim I As Integer

        Try
            sTmp = KSPDoCrypt(intKeyType, sSrc, Int32ChkSum)
            For I = 1 To sTmp.Length
                ' Asc returns the character code in the current ANSI code page; CByte throws above
                ' 255, and the Catch turns that into an empty result.
                bData = CByte(Asc(sTmp.Substring(I - 1, 1)))
                sResult = sResult & Convert.ToString(bData, 16)
            Next

        Catch ex As Exception
            sResult = ""
        End Try

        Return sResult
    End Function

    ''' <summary>
    ''' Reads the hex two characters at a time, rebuilds the cipher string and decrypts it. A
    ''' trailing odd character is dropped by the integer division, and a non-hex pair throws and
    ''' gives an empty string. For example, "3a" becomes byte 58.
    ''' </summary>
    Public Function KSPDoDeCryptHex(ByVal intKeyType As Integer, ByVal sSrcHex As String) As String
        Dim Int32ChkSum As Integer = 0
        Dim sSrc As String
        Dim sResult As String = ""
        Dim sTmp As String = ""

        Dim sTmp2 As String
        Dim bData As Byte
        Dim I As Integer


        Try
            For I = 1 To sSrcHex.Length \ 2
                sTmp2 = sSrcHex.Substring((I - 1) * 2, 2)
                bData = Convert.ToByte(sTmp2, 16)
                sTmp = sTmp & Chr(bData)
            Next
            sSrc = sTmp
            sResult = KSPDoDeCrypt(intKeyType, sSrc, Int32ChkSum)
        Catch ex As Exception
            sResult = ""
        End Try

        Return sResult
    End Function

    ''' <summary>
    ''' Output length is the input length plus 4, because the checksum is appended as four decimal
    ''' digits; empty input returns an empty string with no checksum. Key types 1 to 5 all run the
    ''' same DoCrypt1 loop and differ only in the key that KSPMakeKey builds, while any other type
    ''' falls through with an empty result.
    ''' </summary>
    Public Function KSPDoCrypt(ByVal intKeyType As Integer, _
                               ByVal sSrc As String, _
                                ByRef int32ChkSum As Integer) As String

        Dim bWK(), bResult As Byte
        Dim I, intLen, intKeyLen As Integer
        Dim intChkSum As Integer
        Dim s1 As String

        intLen = sSrc.Length

        If intLen < 1 Then
            Return ""
        End If
        ' ReDim takes an upper bound, which gives intLen + 1 slots; only slots 0 to intLen - 1 are
        ' filled.
        ReDim bWK(intLen)

        intChkSum = 0
        s1 = ""
        For I = 0 To intLen - 1
            bWK(I) = CByte(Asc(sSrc.Substring(I, 1)))
        Next

        ' This must run before the loop, because DoCrypt1 reads LocKeyAscii and LocKeyLen, which
        ' otherwise still hold the key from the previous call.
        intKeyLen = KSPMakeKey(intKeyType)
        Select Case intKeyType
            Case 1
                For I = 0 To intLen - 1
                    bResult = DoCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                ' intChkSum stays below 10000, so this always gives exactly four digits; for
                ' example, a sum of 305 becomes "0305".
                s1 = s1 & intChkSum.ToString("0000")
            Case 2
                For I = 0 To intLen - 1
                    bResult = DoCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                s1 = s1 & intChkSum.ToString("0000")
            Case 3
                For I = 0 To intLen - 1
                    bResult = DoCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                s1 = s1 & intChkSum.ToString("0000")

            Case 4
                For I = 0 To intLen - 1
                    bResult = DoCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                s1 = s1 & intChkSum.ToString("0000")

            Case 5
                For I = 0 To intLen - 1
                    bResult = DoCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                s1 = s1 & intChkSum.ToString("0000")

        End Select

        Return s1

    End Function

    ''' <summary>
    ''' Splits off the last four characters as the expected checksum, decrypts the rest with
    ''' DoDeCrypt1, and returns an empty string if the recomputed sum differs. Input shorter than
    ''' five characters has no cipher character in front of the checksum and also returns empty.
    ''' </summary>
    Public Function KSPDoDeCrypt(ByVal intKeyType As Integer, _
                               ByVal sSrc As String, _
                                ByRef int32ChkSum As Integer) As String

        Dim bWK(), bResult As Byte
        Dim I, intLen, intKeyLen As Integer
        Dim intChkSum As Integer
        Dim s1 As String
        Dim intChkSum2 As Integer

        intLen = sSrc.Length

        If intLen < 1 Then
            Return ""
        End If
        ReDim bWK(intLen)

        intChkSum = 0
        s1 = ""
        For I = 0 To intLen - 1
            bWK(I) = CByte(Asc(sSrc.Substring(I, 1)))
        Next
        If intLen < 5 Then
            Return ""
        End If
        ' From here on intLen counts only the cipher characters, so the loops below never pass
        ' checksum digits to DoDeCrypt1.
        intLen = intLen - 4
        ' Val reads the leading number and gives 0 for non-numeric text, so a damaged tail fails
        ' the comparison instead of throwing.
        intChkSum2 = CInt(Val(sSrc.Substring(sSrc.Length - 4, 4)))

        intKeyLen = KSPMakeKey(intKeyType)
        Select Case intKeyType
            Case 1
                For I = 0 To intLen - 1
                    bResult = DoDeCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                ' Encryption summed the plaintext positions and DoDeCrypt1 sums the positions it
                ' recovers, so a mismatch means the text or the key type differs from what was
                ' encrypted.
                If intChkSum2 <> intChkSum Then
                    s1 = ""
                End If
            Case 2
                For I = 0 To intLen - 1
                    bResult = DoDeCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                If intChkSum2 <> intChkSum Then
                    s1 = ""
                End If
            Case 3
                For I = 0 To intLen - 1
                    bResult = DoDeCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                If intChkSum2 <> intChkSum Then
                    s1 = ""
                End If
            Case 4
                For I = 0 To intLen - 1
                    bResult = DoDeCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                If intChkSum2 <> intChkSum Then
                    s1 = ""
                End If

            Case 5
                For I = 0 To intLen - 1
                    bResult = DoDeCrypt1(bWK(I), I, intChkSum)
                    s1 = s1 & Chr(bResult)
                Next
                If intChkSum2 <> intChkSum Then
                    s1 = ""
                End If

        End Select

        Return s1

    End Function

    ''' <summary>
    ''' Finds the byte's 1-based key position p and returns the key character that lies shift places
    ''' further on, wrapping within LocKeyLen, where shift is (intLoc + 1) Mod 50; p itself is added
    ''' to the checksum. With LocKeyLen 78, p 65 at intLoc 0 gives shift 1 and ((65 + 1 - 1) Mod 78)
    ''' + 1 = 66, so the result is LocKeyAscii(65). With p 78 at intLoc 4, the result is ((78 + 5 -
    ''' 1) Mod 78) + 1 = 5, so LocKeyAscii(4).
    ''' </summary>
    Private Function DoCrypt1(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte, iLoc15 As Integer, bLoc9 As Integer, iLoc36 As Integer
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        iLoc15 = intLoc + 1
        ' The shift repeats every 50 characters and is 0 at intLoc 49, 99 and so on, where a
        ' character maps to itself.
        iLoc36 = iLoc15 Mod 50

        bLoc9 = DoRetConvTableLoc(bSrc)

        intRet = ((bLoc9 + iLoc36 - 1) Mod LocKeyLen) + 1
        bResult = LocKeyAscii(intRet - 1)

        intChkSum = intChkSum + bLoc9
        ' Keeps the running sum within the four-digit suffix; for example, 9990 + 20 becomes 10.
        intChkSum = intChkSum Mod 10000

        Return bResult
    End Function
    Private Function DoCrypt2UPLOAD(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    Private Function DoCrypt3DB(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    Private Function DoCrypt4DWLOAD(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    Private Function DoCrypt5INTERNAL2(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    ''' <summary>
    ''' Reverses DoCrypt1 by moving shift places back. LocKeyLen is added before Mod because VB Mod
    ''' keeps the sign of the dividend; with LocKeyLen 78 and p at least 1 the dividend is at least
    ''' 29. For example, p 66 at intLoc 0 gives ((66 - 1 - 1 + 78) Mod 78) + 1 = 65, which is
    ''' LocKeyAscii(64), undoing the first DoCrypt1 example.
    ''' </summary>
    Private Function DoDeCrypt1(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte, iLoc15 As Integer, bLoc9 As Integer, iLoc36 As Integer
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        iLoc15 = intLoc + 1
        iLoc36 = iLoc15 Mod 50

        bLoc9 = DoRetConvTableLoc(bSrc)

        intRet = ((bLoc9 - iLoc36 - 1 + LocKeyLen) Mod LocKeyLen) + 1
        bResult = LocKeyAscii(intRet - 1)

        ' Adds the recovered plaintext position, which is the same value DoCrypt1 added for that
        ' character.
        intChkSum = intChkSum + intRet

        intChkSum = intChkSum Mod 10000
        Return bResult
    End Function
    Private Function DoDeCrypt2UPLOAD(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    Private Function DoDeCrypt3DB(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    Private Function DoDeCrypt4DWLOAD(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    Private Function DoDeCrypt5INTERNAL2(ByVal bSrc As Byte, ByVal intLoc As Integer, ByRef intChkSum As Integer) As Byte
        Dim bResult As Byte
        Dim intRet As Integer = 0

        If LocKeyLen < 1 Then
            Return 0
        End If

        bResult = 0

        Return bResult
    End Function
    ''' <summary>
    ''' Rebuilds the shared key for the given type and returns LocKeyLen. Types 1 to 3 start from
    ''' LocConvTable1 and differ only in their swaps, types 4 and 5 use their tables in order, and
    ''' any other type leaves the previous key and length in place.
    ''' </summary>
    Public Function KSPMakeKey(ByVal intKeyType As Integer) As Integer

        Select Case intKeyType

            Case 1
                Call DoSwapKey(intKeyType, LocConvTable1)
            Case 2
                Call DoSwapKey(intKeyType, LocConvTable1)
            Case 3
                Call DoSwapKey(intKeyType, LocConvTable1)
            Case 4
                Call DoSwapKey(intKeyType, LocConvTable2)
            Case 5
                Call DoSwapKey(intKeyType, LocConvTable3)

        End Select
        Return LocKeyLen
    End Function

    ''' <summary>
    ''' Copies every character of sBaseKey into LocKeyAscii and then applies the type's fixed swaps.
    ''' No index appears twice within a case, so the order of the swaps does not change the result.
    ''' All swapped indices are below 64, so the table for types 1 to 3 needs at least 64
    ''' characters.
    ''' </summary>
    Private Sub DoSwapKey(ByVal intKeyType As Integer, ByVal sBaseKey As String)
        Dim I, J As Integer

        J = sBaseKey.Length - 1

        ' One less than the table length, so DoCrypt1 and DoDeCrypt1 wrap before the final
        ' character while DoRetConvTableLoc still searches it.
        LocKeyLen = J
        For I = 0 To J
            LocKeyAscii(I) = CByte(Asc(sBaseKey.Substring(I, 1)))
        Next
        Select Case intKeyType
            Case 1
                Call DoSwap1(0, 62)
                Call DoSwap1(1, 63)
                Call DoSwap1(2, 20)
                Call DoSwap1(3, 21)
                Call DoSwap1(4, 22)
                Call DoSwap1(5, 23)
                Call DoSwap1(6, 24)
                Call DoSwap1(7, 25)
                Call DoSwap1(8, 48)
                Call DoSwap1(9, 49)

                Call DoSwap1(10, 61)
                Call DoSwap1(11, 60)
                Call DoSwap1(12, 59)
                Call DoSwap1(13, 58)
                Call DoSwap1(14, 57)
                Call DoSwap1(15, 56)
                Call DoSwap1(16, 55)
                Call DoSwap1(17, 54)
                Call DoSwap1(18, 53)
                Call DoSwap1(19, 52)

                Call DoSwap1(36, 35)
                Call DoSwap1(37, 34)
                Call DoSwap1(38, 33)
                Call DoSwap1(39, 32)
                Call DoSwap1(40, 31)
                Call DoSwap1(41, 30)
                Call DoSwap1(42, 29)
                Call DoSwap1(43, 28)
                Call DoSwap1(44, 27)
                Call DoSwap1(45, 26)
            Case 2
                Call DoSwap1(0, 49)
                Call DoSwap1(1, 62)
                Call DoSwap1(2, 63)
                Call DoSwap1(3, 20)
                Call DoSwap1(4, 21)
                Call DoSwap1(5, 22)
                Call DoSwap1(6, 23)
                Call DoSwap1(7, 24)
                Call DoSwap1(8, 25)
                Call DoSwap1(9, 48)

                Call DoSwap1(10, 60)
                Call DoSwap1(11, 59)
                Call DoSwap1(12, 58)
                Call DoSwap1(13, 57)
                Call DoSwap1(14, 56)
                Call DoSwap1(15, 55)
                Call DoSwap1(16, 54)
                Call DoSwap1(17, 53)
                Call DoSwap1(18, 52)
                Call DoSwap1(19, 61)

                Call DoSwap1(36, 34)
                Call DoSwap1(37, 33)
                Call DoSwap1(38, 32)
                Call DoSwap1(39, 31)
                Call DoSwap1(40, 30)
                Call DoSwap1(41, 29)
                Call DoSwap1(42, 28)
                Call DoSwap1(43, 27)
                Call DoSwap1(44, 26)
                Call DoSwap1(45, 35)
            Case 3
                Call DoSwap1(0, 62)
                Call DoSwap1(1, 25)
                Call DoSwap1(2, 24)
                Call DoSwap1(3, 21)
                Call DoSwap1(4, 23)
                Call DoSwap1(5, 22)
                Call DoSwap1(6, 20)
                Call DoSwap1(7, 63)
                Call DoSwap1(8, 48)
                Call DoSwap1(9, 49)

                Call DoSwap1(10, 59)
                Call DoSwap1(11, 58)
                Call DoSwap1(12, 57)
                Call DoSwap1(13, 56)
                Call DoSwap1(14, 55)
                Call DoSwap1(15, 54)
                Call DoSwap1(16, 53)
                Call DoSwap1(17, 52)
                Call DoSwap1(18, 61)
                Call DoSwap1(19, 60)

                Call DoSwap1(36, 33)
                Call DoSwap1(37, 32)
                Call DoSwap1(38, 31)
                Call DoSwap1(39, 30)
                Call DoSwap1(40, 29)
                Call DoSwap1(41, 28)
                Call DoSwap1(42, 27)
                Call DoSwap1(43, 26)
                Call DoSwap1(44, 35)
                Call DoSwap1(45, 34)

            ' Types 4 and 5 keep their table order as written.
            Case 4

            Case 5

        End Select
    End Sub

    Private Sub DoSwap1(ByVal intSwapLoc1 As Integer, ByVal intSwapLoc2 As Integer)
        Dim bTmp As Byte
        bTmp = LocKeyAscii(intSwapLoc1)
        LocKeyAscii(intSwapLoc1) = LocKeyAscii(intSwapLoc2)
        LocKeyAscii(intSwapLoc2) = bTmp
    End Sub

    ''' <summary>
    ''' Linear search over slots 0 to LocKeyLen inclusive that returns the 1-based index of the
    ''' first slot holding the byte, or 0 when the byte is not in the key; if a table has
    ''' duplicates, the first occurrence wins.
    ''' </summary>
    Private Function DoRetConvTableLoc(ByVal bSrc As Byte) As Integer
        Dim intRet As Integer = 0
        Dim I As Integer
        For I = 0 To LocKeyLen
            If bSrc = LocKeyAscii(I) Then
                intRet = I + 1
                GoTo DoRetConvTableLoc_Exit
            End If
        Next
DoRetConvTableLoc_Exit:
        Return intRet
    End Function
End Module
