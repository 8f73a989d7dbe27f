'   CAPSULE OBJECT - is a simple password encryption scheme

Public Class Capsule

    ''' <summary>
    ''' Holds, as text, the seed digit used by the most recent ECR or DCR call. Each of those calls
    ''' overwrites it before doing its work.
    ''' </summary>
    Private mstrSeed As String

    ''' <summary>
    ''' Returns the result of GenKey. Both the encryption seed and the separators between numbers
    ''' are random, so two calls normally return different text, and each one can still be checked
    ''' with CPK.
    ''' </summary>
    Public Function GPK() As String
        '   Generate Key

        GPK = GenKey()

    End Function

    ''' <summary>
    ''' Returns True only when KTC decrypts to number pairs that rebuild exactly the metadata
    ''' literal that GenKey encodes. Input that cannot be decrypted or parsed makes ParseKey raise
    ''' an exception instead of returning False.
    ''' </summary>
    Public Function CPK(ByVal KTC As String) As Boolean
        '   Check Key

        CPK = ParseKey(KTC)

    End Function

    ''' <summary>
    ''' Substitutes every character of STE with the character a random number of places further
    ''' along a 192-entry alphabet. It then hides that shift as a single digit, placed fifth from
    ''' the end of the output, so that DCR can recover it.
    ''' </summary>
    Public Function ECR(ByVal STE As String) As String
        '   Encrypt

        Dim passWordString, passWordChar As String
        Dim seed As Integer
        Dim passWordLength As Integer
        Dim strEncrypted, strFinal, strVerification As String

        'removes all tabs from a string and replaces them with spaces
        STE = Replace(STE, Chr(9), "    ")

        'begin temporary
        If STE.Length < 5 Then
            ' Five characters is the minimum because the seed is inserted before the last four
            ' cipher characters, and at least one character must come before it. DCR rejects
            ' anything shorter than five characters for the same reason.
            Return "E_Less_Than_Minimim_Length"
        End If
        'end Temporary

        Dim highlightStart As Integer = 1

        passWordChar = ""
        strEncrypted = ""
        strVerification = ""

        'start Function:  STE = Plain Text String To Encrypt
        strFinal = ""

        'Now generate Random Seed...
        Randomize()
        ' Rnd returns a value in [0, 1), so Int(9 * Rnd()) gives 0 to 8 and the seed is always 1
        ' to 9. Being a single digit lets DCR read it back as exactly one character.
        seed = Int(9 * Rnd()) + 1

        mstrSeed = seed.ToString

        'Check for null parameters...
        If STE = "" Then
            Return "E_Insufficient_Parameters"
        End If

        ' Each character is encrypted on its own with the same seed. A character outside the
        ' alphabet does not stop the loop: its error text is appended into strFinal in place of a
        ' single cipher character.
        Do While highlightStart <= STE.Length
            passWordChar = Mid(STE, highlightStart, 1)
            strFinal = strFinal & GetEncryptedChar(passWordChar, seed)
            highlightStart = highlightStart + 1
        Loop

        'Now add the key...  Seed integer
        passWordLength = strFinal.Length - 4
        strEncrypted = Left(strFinal, passWordLength)
        strVerification = Right(strFinal, 4)
        ' Example: a five-character input with seed 3 gives cipher c1..c5 and the output c1 & "3"
        ' & c2c3c4c5. When every character is supported, the output is one character longer than
        ' the input and the seed sits at index Length-4.
        strFinal = strEncrypted & seed.ToString & strVerification

        Return strFinal

    End Function

    ''' <summary>
    ''' Reverses ECR. It reads the seed digit from the fifth position from the end, removes it, and
    ''' shifts each remaining character back by that seed. It returns an error string rather than
    ''' raising an exception when the length or the seed character is wrong.
    ''' </summary>
    Public Function DCR(ByVal ES As String) As String
        '   Decrypt

        'WARNING : ES = Encrypted String
        If ES.Length < 5 Then
            Return ("E_100_UNABLE_TO_DECHIPER")
        End If

        Dim strPlainText As String = ""
        Dim highlightStart As Integer = 1
        Dim highlightEnd As String = ""
        Dim strResult As String = ""
        Dim strSeed As String = ""
        Dim dblSeed As Integer

        'strip off the 5th number from the end of the string - this is the seed
        strSeed = Mid(ES, ES.Length - 4, 1)
        ' Mid is 1-based, so Mid(ES, Len-4, 1) is the fifth character from the end. That is
        ' exactly where ECR placed the seed. For a 6-character ES, this is character 2.
        If Not IsNumeric(strSeed) Then
            Return ("E_101_UNABLE_TO_DECHIPER: " & strSeed & " - " & ES)
        Else
            dblSeed = CInt(strSeed)
        End If

        mstrSeed = dblSeed.ToString

        'Now take off the seed and SV string 
        strPlainText = Left(ES, ES.Length - 5) & Right(ES, 4)

        ' strPlainText still holds cipher characters: everything before the seed joined to the
        ' last four characters, which is one character shorter than ES. Each of these is shifted
        ' back independently by the same seed.
        Do While highlightStart <= strPlainText.Length
            highlightEnd = Mid(strPlainText, highlightStart, 1)
            strResult = strResult & GetDecryptedChar(highlightEnd, dblSeed)
            highlightStart = highlightStart + 1
        Loop

        Return strResult

    End Function

    ''' <summary>
    ''' Maps one character to its shifted counterpart. It builds an alphabet of codes 32 to 255
    ''' minus the excluded codes, finds the 1-based position of strChar, and returns the entry
    ''' intSeed places later. It wraps past the end back to the start of the alphabet.
    ''' </summary>
    Private Function GetEncryptedChar(ByVal strChar As String, ByVal intSeed As Integer) As String
        '   Mechanisim that provides a substitution of one encryption character for every other

        Dim passWordCollection As New Microsoft.VisualBasic.Collection
        Dim invalidCollection As New Microsoft.VisualBasic.Collection
        Dim ANSIiterator As Integer
        Dim found As Boolean
        Dim position As Integer
        Dim invalidNumber, counter As Integer

        ' This default survives only if no Select case matches. For seeds 1 to 10 that cannot
        ' happen, because the wrap branch is entered exactly when position is greater than 192
        ' minus intSeed, and those are the positions listed.
        Dim encryptedChar As String = "ERROR 1"

        ' These 32 codes are left out of the alphabet. Since 224 codes run from 32 to 255, the
        ' alphabet holds 224 - 32 = 192 entries. GetDecryptedChar must exclude exactly the same
        ' codes, or the two positions would no longer line up.
        invalidCollection.Add(127)
        invalidCollection.Add(129)
        invalidCollection.Add(130)
        invalidCollection.Add(131)
        invalidCollection.Add(132)
        invalidCollection.Add(133)
        invalidCollection.Add(134)
        invalidCollection.Add(135)
        invalidCollection.Add(136)
        invalidCollection.Add(137)
        invalidCollection.Add(139)
        invalidCollection.Add(140)
        invalidCollection.Add(141)
        invalidCollection.Add(142)
        invalidCollection.Add(143)
        invalidCollection.Add(144)
        invalidCollection.Add(145)
        invalidCollection.Add(146)
        invalidCollection.Add(147)
        invalidCollection.Add(148)
        invalidCollection.Add(149)
        invalidCollection.Add(150)
        invalidCollection.Add(151)
        invalidCollection.Add(152)
        invalidCollection.Add(153)
        invalidCollection.Add(154)
        invalidCollection.Add(155)
        invalidCollection.Add(156)
        invalidCollection.Add(157)
        invalidCollection.Add(158)
        invalidCollection.Add(159)
        invalidCollection.Add(160)

        ' The alphabet is rebuilt on every call, so each character of the input pays for 224
        ' iterations here plus the inner scans. Order matters: entries are added in ascending code
        ' order.
        For ANSIiterator = 32 To 255

            found = False
            For Each invalidNumber In invalidCollection
                If invalidNumber = ANSIiterator Then
                    found = True
                    Exit For
                End If
            Next

            If found = False Then
                passWordCollection.Add(Chr(ANSIiterator))
            End If

        Next

        found = False
        counter = 0
        ' counter starts at 0, so position is 1-based and matches Collection.Item indexing. Codes
        ' 32 to 126 have no exclusions below them, so their position is the code minus 31. For
        ' example, "A" (65) is at position 34.
        For Each pw As Object In passWordCollection
            If pw.ToString = strChar Then
                position = counter + 1
                found = True
                Exit For
            End If
            counter = counter + 1
        Next

        If found = False Then
            ' Any character not in the alphabet, such as a control character or a code above 255,
            ' produces this message. The message becomes part of ECR's output.
            Return ("E_CHAR_NOT_SUPPORTED (ANSI #" & Asc(strChar) & ")")
        End If

        'Below unable to use passwordCollection.count because of that count--computes "invalid" characters in collection return count
        If position + intSeed <= 192 Then
            ' Straight shift. For example, "A" at position 34 with seed 3 gives Item(37), which is
            ' code 68, "D".
            encryptedChar = passWordCollection.Item(position + intSeed)
        Else
            ' Wrap-around: the result is Item(position + intSeed - 192). For example, with seed 3
            ' the last entry (position 192) maps to Item(3), which is code 34. Each case lists
            ' only the positions that overflow for that seed.
            Select Case intSeed
                Case 10
                    Select Case position
                        Case 183 : encryptedChar = passWordCollection.Item(1)
                        Case 184 : encryptedChar = passWordCollection.Item(2)
                        Case 185 : encryptedChar = passWordCollection.Item(3)
                        Case 186 : encryptedChar = passWordCollection.Item(4)
                        Case 187 : encryptedChar = passWordCollection.Item(5)
                        Case 188 : encryptedChar = passWordCollection.Item(6)
                        Case 189 : encryptedChar = passWordCollection.Item(7)
                        Case 190 : encryptedChar = passWordCollection.Item(8)
                        Case 191 : encryptedChar = passWordCollection.Item(9)
                        Case 192 : encryptedChar = passWordCollection.Item(10)
                    End Select
                Case 9
                    Select Case position
                        Case 184 : encryptedChar = passWordCollection.Item(1)
                        Case 185 : encryptedChar = passWordCollection.Item(2)
                        Case 186 : encryptedChar = passWordCollection.Item(3)
                        Case 187 : encryptedChar = passWordCollection.Item(4)
                        Case 188 : encryptedChar = passWordCollection.Item(5)
                        Case 189 : encryptedChar = passWordCollection.Item(6)
                        Case 190 : encryptedChar = passWordCollection.Item(7)
                        Case 191 : encryptedChar = passWordCollection.Item(8)
                        Case 192 : encryptedChar = passWordCollection.Item(9)
                    End Select
                Case 8
                    Select Case position
                        Case 185 : encryptedChar = passWordCollection.Item(1)
                        Case 186 : encryptedChar = passWordCollection.Item(2)
                        Case 187 : encryptedChar = passWordCollection.Item(3)
                        Case 188 : encryptedChar = passWordCollection.Item(4)
                        Case 189 : encryptedChar = passWordCollection.Item(5)
                        Case 190 : encryptedChar = passWordCollection.Item(6)
                        Case 191 : encryptedChar = passWordCollection.Item(7)
                        Case 192 : encryptedChar = passWordCollection.Item(8)
                    End Select
                Case 7
                    Select Case position
                        Case 186 : encryptedChar = passWordCollection.Item(1)
                        Case 187 : encryptedChar = passWordCollection.Item(2)
                        Case 188 : encryptedChar = passWordCollection.Item(3)
                        Case 189 : encryptedChar = passWordCollection.Item(4)
                        Case 190 : encryptedChar = passWordCollection.Item(5)
                        Case 191 : encryptedChar = passWordCollection.Item(6)
                        Case 192 : encryptedChar = passWordCollection.Item(7)
                    End Select
                Case 6
                    Select Case position
                        Case 187 : encryptedChar = passWordCollection.Item(1)   'permute invalids here. it didn't go into permute in 192
                        Case 188 : encryptedChar = passWordCollection.Item(2)
                        Case 189 : encryptedChar = passWordCollection.Item(3)
                        Case 190 : encryptedChar = passWordCollection.Item(4)
                        Case 191 : encryptedChar = passWordCollection.Item(5)
                        Case 192 : encryptedChar = passWordCollection.Item(6)
                    End Select
                Case 5
                    Select Case position
                        Case 188 : encryptedChar = passWordCollection.Item(1)
                        Case 189 : encryptedChar = passWordCollection.Item(2)
                        Case 190 : encryptedChar = passWordCollection.Item(3)
                        Case 191 : encryptedChar = passWordCollection.Item(4)
                        Case 192 : encryptedChar = passWordCollection.Item(5)
                    End Select
                Case 4
                    Select Case position
                        Case 189 : encryptedChar = passWordCollection.Item(1)
                        Case 190 : encryptedChar = passWordCollection.Item(2)
                        Case 191 : encryptedChar = passWordCollection.Item(3)
                        Case 192 : encryptedChar = passWordCollection.Item(4)
                    End Select
                Case 3
                    Select Case position
                        Case 190 : encryptedChar = passWordCollection.Item(1)
                        Case 191 : encryptedChar = passWordCollection.Item(2)
                        Case 192 : encryptedChar = passWordCollection.Item(3)
                    End Select
                Case 2
                    Select Case position
                        Case 191 : encryptedChar = passWordCollection.Item(1)
                        Case 192 : encryptedChar = passWordCollection.Item(2)
                    End Select
                Case 1
                    Select Case position
                        Case 192 : encryptedChar = passWordCollection.Item(1)
                    End Select
            End Select
        End If

        Return encryptedChar

    End Function

    ''' <summary>
    ''' Inverse of GetEncryptedChar. It builds the same 192-entry alphabet, finds the 1-based
    ''' position of strChar, and moves intSeed places back. Positions at or below the seed wrap
    ''' around to the end of the alphabet.
    ''' </summary>
    Private Function GetDecryptedChar(ByVal strChar As String, ByVal intSeed As Integer) As String
        'Mechanisim that provides a substitution of one DEcryption character dor every other
        Dim passWordCollection As New Microsoft.VisualBasic.Collection
        Dim found As Boolean
        Dim counter As Integer
        Dim encryptedChar As String = "ERROR 2"
        Dim ANSIiterator As Integer
        Dim invalidCollection As Microsoft.VisualBasic.Collection

        counter = 1
        Dim position As Integer = 0

        invalidCollection = New Microsoft.VisualBasic.Collection
        invalidCollection.Add(127)
        invalidCollection.Add(129)
        invalidCollection.Add(130)
        invalidCollection.Add(131)
        invalidCollection.Add(132)
        invalidCollection.Add(133)
        invalidCollection.Add(134)
        invalidCollection.Add(135)
        invalidCollection.Add(136)
        invalidCollection.Add(137)
        invalidCollection.Add(139)
        invalidCollection.Add(140)
        invalidCollection.Add(141)
        invalidCollection.Add(142)
        invalidCollection.Add(143)
        invalidCollection.Add(144)
        invalidCollection.Add(145)
        invalidCollection.Add(146)
        invalidCollection.Add(147)
        invalidCollection.Add(148)
        invalidCollection.Add(149)
        invalidCollection.Add(150)
        invalidCollection.Add(151)
        invalidCollection.Add(152)
        invalidCollection.Add(153)
        invalidCollection.Add(154)
        invalidCollection.Add(155)
        invalidCollection.Add(156)
        invalidCollection.Add(157)
        invalidCollection.Add(158)
        invalidCollection.Add(159)
        invalidCollection.Add(160)

        For ANSIiterator = 32 To 255

            found = False
            For Each invalidNumber As Object In invalidCollection
                If invalidNumber = ANSIiterator Then
                    found = True
                    Exit For
                End If
            Next

            If found = False Then
                passWordCollection.Add(Chr(ANSIiterator))
            End If

        Next

        ' counter starts at 1 here, so position is already 1-based without adding 1. This yields
        ' the same numbering as in GetEncryptedChar.
        For Each pw As Object In passWordCollection
            If pw.ToString = strChar Then
                position = counter
                found = True
                Exit For
            End If
            counter = counter + 1
        Next

        If found = False Then
            Return ("E_CHAR_NOT_SUPPORTED (ANSI #" & Asc(strChar) & ")")
        End If

        ' Wrap-back: position k with seed s returns Item(192 - s + k). For example, with seed 3
        ' position 1 gives Item(190) and position 3 gives Item(192). This undoes the forward wrap
        ' exactly. A seed of 0 never enters this branch, since position is at least 1.
        If position <= intSeed Then
            Select Case intSeed
                Case 10
                    Select Case position
                        Case 10 : encryptedChar = passWordCollection.Item(192).ToString  '192 sent from decoding 183
                        Case 9 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 8 : encryptedChar = passWordCollection.Item(190).ToString
                        Case 7 : encryptedChar = passWordCollection.Item(189).ToString
                        Case 6 : encryptedChar = passWordCollection.Item(188).ToString  '188 sent from decoding 192
                        Case 5 : encryptedChar = passWordCollection.Item(187).ToString
                        Case 4 : encryptedChar = passWordCollection.Item(186).ToString
                        Case 3 : encryptedChar = passWordCollection.Item(185).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(184).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(183).ToString
                    End Select

                Case 9
                    Select Case position
                        Case 9 : encryptedChar = passWordCollection.Item(192).ToString  '192 sent from decoding 184
                        Case 8 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 7 : encryptedChar = passWordCollection.Item(190).ToString
                        Case 6 : encryptedChar = passWordCollection.Item(189).ToString
                        Case 5 : encryptedChar = passWordCollection.Item(188).ToString  '188 sent from decoding 192
                        Case 4 : encryptedChar = passWordCollection.Item(187).ToString
                        Case 3 : encryptedChar = passWordCollection.Item(186).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(185).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(184).ToString
                    End Select

                Case 8
                    Select Case position
                        Case 8 : encryptedChar = passWordCollection.Item(192).ToString
                        Case 7 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 6 : encryptedChar = passWordCollection.Item(190).ToString
                        Case 5 : encryptedChar = passWordCollection.Item(189).ToString
                        Case 4 : encryptedChar = passWordCollection.Item(188).ToString
                        Case 3 : encryptedChar = passWordCollection.Item(187).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(186).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(185).ToString
                    End Select

                Case 7
                    Select Case position
                        Case 7 : encryptedChar = passWordCollection.Item(192).ToString
                        Case 6 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 5 : encryptedChar = passWordCollection.Item(190).ToString
                        Case 4 : encryptedChar = passWordCollection.Item(189).ToString
                        Case 3 : encryptedChar = passWordCollection.Item(188).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(187).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(186).ToString
                    End Select

                Case 6
                    Select Case position
                        Case 6 : encryptedChar = passWordCollection.Item(192).ToString
                        Case 5 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 4 : encryptedChar = passWordCollection.Item(190).ToString
                        Case 3 : encryptedChar = passWordCollection.Item(189).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(188).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(187).ToString
                    End Select

                Case 5
                    Select Case position
                        Case 5 : encryptedChar = passWordCollection.Item(192).ToString
                        Case 4 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 3 : encryptedChar = passWordCollection.Item(190).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(189).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(188).ToString
                    End Select

                Case 4
                    Select Case position
                        Case 4 : encryptedChar = passWordCollection.Item(192).ToString
                        Case 3 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(190).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(189).ToString
                    End Select

                Case 3
                    Select Case position
                        Case 3 : encryptedChar = passWordCollection.Item(192).ToString
                        Case 2 : encryptedChar = passWordCollection.Item(191).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(190).ToString
                    End Select

                Case 2
                    Select Case position
                        Case 2 : encryptedChar = passWordCollection.Item(192).ToString
                        Case 1 : encryptedChar = passWordCollection.Item(191).ToString
                    End Select

                Case 1
                    Select Case position
                        Case 1 : encryptedChar = passWordCollection.Item(192).ToString
                    End Select
            End Select

        Else
            ' Straight shift back. For example, "D" at position 37 with seed 3 gives Item(34),
            ' which is "A".
            encryptedChar = passWordCollection.Item(position - intSeed)
        End If

        Return encryptedChar

    End Function

    ''' <summary>
    ''' Turns every character of the metadata literal into its character code minus 31, written in
    ''' decimal. It joins these numbers with single random separator characters and encrypts the
    ''' result with ECR. ParseKey holds the same literal and must stay identical for CPK to succeed.
    ''' </summary>
    Private Function GenKey() As String

        Dim strMetaData As String = "B9EC0C1315434bF184A33FA4B4604B5A"
        Dim intLength As Integer
        Dim intCounter As Integer
        Dim strTemp, strResult As String
        Dim col As New Collection
        Dim intAscii As Integer
        Dim _strKey As String = ""

        intLength = strMetaData.Length
        intCounter = 0
        strTemp = ""
        strResult = ""

        ' Splits the literal into one-character strings in order. Mid is 1-based, so the counter
        ' is incremented before it is used.
        Do Until intCounter >= intLength

            intCounter = intCounter + 1

            strTemp = Mid(strMetaData, intCounter, 1)

            col.Add(strTemp)


        Loop

        'itterate over enc string
        For Each chr As String In col
            ' ParseKey reads each value back as exactly two digits. The encoding therefore only
            ' round-trips for character codes 41 to 130, which give 10 to 99. For example, code 80
            ' gives "49".
            intAscii = Asc(chr) - 31
            strResult = strResult & intAscii.ToString & GetSeparator()
        Next

        'lop off last separator
        strResult = Left(strResult, strResult.Length - 1)

        ' For n metadata characters the plain key is 3n - 1 characters long: two digits plus a
        ' separator each, minus the dropped final separator. This must reach ECR's five-character
        ' minimum, or the key becomes ECR's error string.
        _strKey = ECR(strResult)

        Return _strKey

    End Function

    ''' <summary>
    ''' Decrypts strKey and reads it as two-digit numbers, each followed by one separator. It adds
    ''' 31 to every number to rebuild characters, and returns True only when the rebuilt text equals
    ''' the metadata literal.
    ''' </summary>
    Private Function ParseKey(ByVal strKey As String) As Boolean

        Dim strMetaData As String = "B9EC0C1315434bF184A33FA4B4604B5A"
        Dim intLength As Integer
        Dim intCounter As Integer
        Dim strTemp, strResult As String
        Dim strInt As String
        Dim intInt As Integer
        Dim tempCol As New Collection

        ' intLength is taken before DCR runs, so it is the encrypted length. This is one more than
        ' the decrypted length. For k pairs, the decrypted text is 3k - 1 long and the encrypted
        ' text is 3k, and the loop stops right after reading the last pair.
        intLength = strKey.Length
        intCounter = 0
        strTemp = ""
        strResult = ""

        strKey = DCR(strKey)

        Do Until intCounter >= intLength

            intCounter = intCounter + 1

            ' Reads pairs starting at positions 1, 4, 7 and so on. The separator between pairs is
            ' skipped by position alone, so its value never matters, even when it is a digit.
            strTemp = Mid(strKey, intCounter, 2)

            ' CInt raises an exception if a pair is not numeric, for example when DCR returned an
            ' error string or the key was altered. ParseKey does not catch this exception.
            intInt = CInt(strTemp)

            tempCol.Add(intInt)

            intCounter = intCounter + 2


        Loop

        For Each intInt In tempCol

            ' Reverses GenKey's subtraction. For example, 49 + 31 = 80.
            strInt = Chr(intInt + 31).ToString

            strResult = strResult & strInt

        Next

        If strResult = strMetaData Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Returns one random character with a code from 33 to 126. GenKey places one of these between
    ''' the encoded numbers.
    ''' </summary>
    Private Function GetSeparator() As String

        Dim intSeparator As Integer
        Dim _result As String = ""

        Randomize()

        'separator is any decimal number above 32
        Do Until intSeparator > 32

            ' Rnd is in [0, 1), so the candidate is 1 to 126. The loop starts at 0 and repeats
            ' until the value exceeds 32, so space and control codes are never returned.
            intSeparator = Int(126 * Rnd()) + 1

        Loop

        _result = Chr(intSeparator)


        Return _result

    End Function

    ''' <summary>
    ''' Shifts a character back by a fixed 9 places within codes 1 to 255, wrapping the first nine
    ''' codes to the end. It uses the same wrap-back rule as GetDecryptedChar, but over a 255-entry
    ''' table with no exclusions.
    ''' </summary>
    Private Function DecryptSmallInt(ByVal strChar As String) As String
        'last round Converts first 10 chars to /n/s/i etc. so that whitespace between highlights is ridden of

        Dim col As Microsoft.VisualBasic.Collection = New Microsoft.VisualBasic.Collection
        Dim found As Boolean
        Dim counter, intSeed As Integer

        intSeed = 9
        Dim encryptedChar As String = ""
        Dim ANSIiterator As Integer

        counter = 1
        Dim position As Integer = 0

        ' Item(n) is code n, because the table starts at code 1. Code 0 is not in the table, so it
        ' produces the not-supported message.
        For ANSIiterator = 1 To 255
            col.Add(Chr(ANSIiterator))
        Next

        For Each pw As Object In col
            If pw.ToString = strChar Then
                position = counter
                found = True
                Exit For
            End If
            counter = counter + 1
        Next

        If found = False Then
            Return ("E_CHAR_NOT_SUPPORTED(" & Asc(strChar) & "): " & strChar)
        End If

        ' Positions 1 to 9 wrap to Item(246 + position). For example, code 1 gives code 247, and
        ' code 9 gives code 255. Otherwise the result is code minus 9, so code 20 gives code 11.
        If position <= intSeed Then

            Select Case position
                Case 9 : encryptedChar = col.Item(255)
                Case 8 : encryptedChar = col.Item(254)
                Case 7 : encryptedChar = col.Item(253)
                Case 6 : encryptedChar = col.Item(252)
                Case 5 : encryptedChar = col.Item(251)
                Case 4 : encryptedChar = col.Item(250)
                Case 3 : encryptedChar = col.Item(249)
                Case 2 : encryptedChar = col.Item(248)
                Case 1 : encryptedChar = col.Item(247)
            End Select

        Else
            encryptedChar = col.Item(position - intSeed)
        End If

        Return encryptedChar

    End Function


End Class
