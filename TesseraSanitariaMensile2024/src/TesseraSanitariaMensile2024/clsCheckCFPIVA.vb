' Validates Italian personal tax codes and VAT numbers. Italian VAT numbers get a checksum test,
' while other states' numbers get a format test only. CheckCodFiscale recomputes the sixteenth
' character of a code from the first fifteen and compares it with the one given. CheckPartitaIVA
' runs the eleven-digit Italian check-digit test when the state is IT or blank. Otherwise it hands
' the number to ControlloCodiceIVAEuropeo, which matches it against a per-country Like pattern.
' Option Compare Text makes the string comparisons, Select Case tests and Like tests in the file
' case-insensitive. The functions keep no shared state and can be called in any order.
Option Compare Text

Namespace TesseraSanitariaMensile2024
''' <summary>
''' Functions in a module are reached without an instance, and nothing is kept between calls.
''' </summary>
Module clsCheckCFPIVA

    ''' <summary>
    ''' Returns True only when aValue has exactly 16 characters and its last one equals the check
    ''' letter computed from characters 1 to 15. Any other length skips the checksum and returns
    ''' False, including an empty string, which has length 0.
    ''' </summary>
    Public Function CheckCodFiscale(ByVal aValue As String) As Boolean
        Dim Ctr As Integer
        Dim TempVar As String
        Dim Passo1 As Long
        Dim Passo2 As Long
        Dim Passo3 As Long
        Dim CheckControlCode As String
        CheckControlCode = ""
        ' The result starts True, and each failed test only sets it False, so later steps read it
        ' to decide whether to go on.
        CheckCodFiscale = True

        If Len(aValue) <> 16 Then CheckCodFiscale = False

        If CheckCodFiscale = True Then

            ' Passo1 sums the characters in the even positions. Digits count their face value and
            ' letters A to Z count 0 to 25. A character outside 0-9 and A-Z matches no case and
            ' adds nothing.
            Passo1 = 0

            ' With length 16 the bound is 15, so the step of 2 visits 2, 4, ..., 14 and never sums
            ' the check character at 16.
            For Ctr = 2 To Len(aValue) - 1 Step 2
                TempVar = Mid(aValue, Ctr, 1)
                Select Case TempVar
                    Case "0"
                        Passo1 = Passo1 + 0
                    Case "1"
                        Passo1 = Passo1 + 1
                    Case "2"
                        Passo1 = Passo1 + 2
                    Case "3"
                        Passo1 = Passo1 + 3
                    Case "4"
                        Passo1 = Passo1 + 4
                    Case "5"
                        Passo1 = Passo1 + 5
                    Case "6"
                        Passo1 = Passo1 + 6
                    Case "7"
                        Passo1 = Passo1 + 7
                    Case "8"
                        Passo1 = Passo1 + 8
                    Case "9"
                        Passo1 = Passo1 + 9
                    Case "A"
                        Passo1 = Passo1 + 0
                    Case "B"
                        Passo1 = Passo1 + 1
                    Case "C"
                        Passo1 = Passo1 + 2
                    Case "D"
                        Passo1 = Passo1 + 3
                    Case "E"
                        Passo1 = Passo1 + 4
                    Case "F"
                        Passo1 = Passo1 + 5
                    Case "G"
                        Passo1 = Passo1 + 6
                    Case "H"
                        Passo1 = Passo1 + 7
                    Case "I"
                        Passo1 = Passo1 + 8
                    Case "J"
                        Passo1 = Passo1 + 9
                    Case "K"
                        Passo1 = Passo1 + 10
                    Case "L"
                        Passo1 = Passo1 + 11
                    Case "M"
                        Passo1 = Passo1 + 12
                    Case "N"
                        Passo1 = Passo1 + 13
                    Case "O"
                        Passo1 = Passo1 + 14
                    Case "P"
                        Passo1 = Passo1 + 15
                    Case "Q"
                        Passo1 = Passo1 + 16
                    Case "R"
                        Passo1 = Passo1 + 17
                    Case "S"
                        Passo1 = Passo1 + 18
                    Case "T"
                        Passo1 = Passo1 + 19
                    Case "U"
                        Passo1 = Passo1 + 20
                    Case "V"
                        Passo1 = Passo1 + 21
                    Case "W"
                        Passo1 = Passo1 + 22
                    Case "X"
                        Passo1 = Passo1 + 23
                    Case "Y"
                        Passo1 = Passo1 + 24
                    Case "Z"
                        Passo1 = Passo1 + 25
                End Select
            Next Ctr

            ' Passo2 sums the odd positions through a separate weight table. A digit and the
            ' letter in the same alphabet place share a weight (0 and A, 1 and B, up to 9 and J).
            ' K to Z have their own weights.
            Passo2 = 0

            ' Bound 15 with step 2 visits positions 1, 3, ..., 15.
            For Ctr = 1 To Len(aValue) - 1 Step 2
                TempVar = Mid(aValue, Ctr, 1)
                Select Case TempVar
                    Case "0"
                        Passo2 = Passo2 + 1
                    Case "1"
                        Passo2 = Passo2 + 0
                    Case "2"
                        Passo2 = Passo2 + 5
                    Case "3"
                        Passo2 = Passo2 + 7
                    Case "4"
                        Passo2 = Passo2 + 9
                    Case "5"
                        Passo2 = Passo2 + 13
                    Case "6"
                        Passo2 = Passo2 + 15
                    Case "7"
                        Passo2 = Passo2 + 17
                    Case "8"
                        Passo2 = Passo2 + 19
                    Case "9"
                        Passo2 = Passo2 + 21
                    Case "A"
                        Passo2 = Passo2 + 1
                    Case "B"
                        Passo2 = Passo2 + 0
                    Case "C"
                        Passo2 = Passo2 + 5
                    Case "D"
                        Passo2 = Passo2 + 7
                    Case "E"
                        Passo2 = Passo2 + 9
                    Case "F"
                        Passo2 = Passo2 + 13
                    Case "G"
                        Passo2 = Passo2 + 15
                    Case "H"
                        Passo2 = Passo2 + 17
                    Case "I"
                        Passo2 = Passo2 + 19
                    Case "J"
                        Passo2 = Passo2 + 21
                    Case "K"
                        Passo2 = Passo2 + 2
                    Case "L"
                        Passo2 = Passo2 + 4
                    Case "M"
                        Passo2 = Passo2 + 18
                    Case "N"
                        Passo2 = Passo2 + 20
                    Case "O"
                        Passo2 = Passo2 + 11
                    Case "P"
                        Passo2 = Passo2 + 3
                    Case "Q"
                        Passo2 = Passo2 + 6
                    Case "R"
                        Passo2 = Passo2 + 8
                    Case "S"
                        Passo2 = Passo2 + 12
                    Case "T"
                        Passo2 = Passo2 + 14
                    Case "U"
                        Passo2 = Passo2 + 16
                    Case "V"
                        Passo2 = Passo2 + 10
                    Case "W"
                        Passo2 = Passo2 + 22
                    Case "X"
                        Passo2 = Passo2 + 25
                    Case "Y"
                        Passo2 = Passo2 + 24
                    Case "Z"
                        Passo2 = Passo2 + 23
                End Select
            Next Ctr

            ' Passo3 becomes (Passo1 + Passo2) mod 26 through integer division. For Passo1 = 40
            ' and Passo2 = 75 the sum is 115, Int(115 / 26) = 4, 4 * 26 = 104 and 115 - 104 = 11.
            ' Both sums are non-negative, so the remainder lies in 0 to 25.
            Passo3 = Passo1 + Passo2
            Passo3 = Int(Passo3 / 26)
            Passo3 = Passo3 * 26
            Passo3 = Passo1 + Passo2 - Passo3

            ' Remainders 0 to 25 map to letters A to Z in order, so the 11 above gives L. Because
            ' the remainder is always in range, exactly one of these lines assigns a letter.
            If Passo3 = 0 Then CheckControlCode = "A"
            If Passo3 = 1 Then CheckControlCode = "B"
            If Passo3 = 2 Then CheckControlCode = "C"
            If Passo3 = 3 Then CheckControlCode = "D"
            If Passo3 = 4 Then CheckControlCode = "E"
            If Passo3 = 5 Then CheckControlCode = "F"
            If Passo3 = 6 Then CheckControlCode = "G"
            If Passo3 = 7 Then CheckControlCode = "H"
            If Passo3 = 8 Then CheckControlCode = "I"
            If Passo3 = 9 Then CheckControlCode = "J"
            If Passo3 = 10 Then CheckControlCode = "K"
            If Passo3 = 11 Then CheckControlCode = "L"
            If Passo3 = 12 Then CheckControlCode = "M"
            If Passo3 = 13 Then CheckControlCode = "N"
            If Passo3 = 14 Then CheckControlCode = "O"
            If Passo3 = 15 Then CheckControlCode = "P"
            If Passo3 = 16 Then CheckControlCode = "Q"
            If Passo3 = 17 Then CheckControlCode = "R"
            If Passo3 = 18 Then CheckControlCode = "S"
            If Passo3 = 19 Then CheckControlCode = "T"
            If Passo3 = 20 Then CheckControlCode = "U"
            If Passo3 = 21 Then CheckControlCode = "V"
            If Passo3 = 22 Then CheckControlCode = "W"
            If Passo3 = 23 Then CheckControlCode = "X"
            If Passo3 = 24 Then CheckControlCode = "Y"
            If Passo3 = 25 Then CheckControlCode = "Z"

            ' Text comparison means a lowercase final letter still equals the uppercase letter
            ' computed above.
            If Right(aValue, 1) <> CheckControlCode Then CheckCodFiscale = False

        End If

    End Function

    ''' <summary>
    ''' Returns True for a valid VAT number of the given state, treating an empty state as IT. Only
    ''' IT gets an arithmetic check digit here. Every other state code is passed to
    ''' ControlloCodiceIVAEuropeo unchanged.
    ''' </summary>
    Public Function CheckPartitaIVA(ByVal PIVA As String, Optional ByVal StatoPiva As String = "IT") As Boolean

        Dim i As Integer
        ' Pari and Dispari are filled and read at indexes 1 to 5 only. apiva is read only by the
        ' non-zero test below.
        Dim Pari(5) As Integer, Dispari(5) As Integer, apiva As Decimal
        Dim VrCtrAppoggio(3) As Integer, Ctr As Integer
        Dim VarTmp(1) As Integer



        CheckPartitaIVA = True

        ' Errors are ignored until On Error GoTo 0. A PIVA that cannot convert to Decimal
        ' therefore skips the assignment and leaves apiva at 0, which the test below turns into
        ' False.
        On Error Resume Next

        apiva = PIVA

        If StatoPiva = "" Then

            StatoPiva = "IT"

        End If

        If StatoPiva = "IT" Then

            ' An all-zero number, or one that failed to convert, is rejected here.
            If apiva = 0 Then CheckPartitaIVA = False

            ' An Italian number has exactly 11 characters, all of which take part in the
            ' checksum.
            If Len(PIVA) <> 11 Then CheckPartitaIVA = False

            ' Only positions 1, 3, 5, 7 and 9 are tested for digits here. The even positions are
            ' read with Mid further down.
            Ctr = 1

            For i = 1 To 5

                If IsNumeric(Mid(PIVA, Ctr, 1)) = False Then CheckPartitaIVA = False

                Ctr = Ctr + 2

            Next i

            ' Normal error handling resumes, so a conversion failure from here on reaches the
            ' caller.
            On Error GoTo 0

            If CheckPartitaIVA = True Then

                ' Digits at positions 1, 3, 5, 7 and 9 go into the Integer array by implicit
                ' conversion and are added as they are.
                Ctr = 1

                For i = 1 To 5

                    Pari(i) = Mid(PIVA, Ctr, 1)

                    Ctr = Ctr + 2

                Next i

                VrCtrAppoggio(1) = Pari(1) + Pari(2) + Pari(3) + Pari(4) + Pari(5)

                ' Digits at positions 2, 4, 6, 8 and 10 are each doubled. A two-digit result is
                ' replaced by the sum of its digits, so 7 becomes 14 and then 1 + 4 = 5.
                Ctr = 2

                For i = 1 To 5

                    Dispari(i) = Mid(PIVA, Ctr, 1)

                    Ctr = Ctr + 2

                    Dispari(i) = Dispari(i) + Dispari(i)

345:                If Dispari(i) > 9 Then

                        VarTmp(0) = CInt(Mid(Dispari(i), 1, 1))

                        VarTmp(1) = CInt(Mid(Dispari(i), 2, 1))

                        Dispari(i) = VarTmp(0) + VarTmp(1)

                    End If

                    ' A doubled digit is at most 18, whose digits sum to 9, so one split always
                    ' leaves a single digit before this jump back to label 345 is tested.
                    If Dispari(i) > 9 Then GoTo 345

                Next i

                VrCtrAppoggio(2) = Dispari(1) + Dispari(2) + Dispari(3) + Dispari(4) + Dispari(5)

                VrCtrAppoggio(3) = VrCtrAppoggio(1) + VrCtrAppoggio(2)

                ' The total is at most 45 + 45 = 90, so for two digits the second character is the
                ' units digit. The check digit is 10 minus that digit, with 10 folded to 0. For
                ' 12345678903, the odd digits give 1+3+5+7+9 = 25. The even digits 2, 4, 6, 8, 0
                ' double to 4+8+3+7+0 = 22. The total 47 has units 7 and gives check 10 - 7 = 3,
                ' matching the eleventh digit.
                If VrCtrAppoggio(3) > 9 Then VrCtrAppoggio(3) = CInt(Mid(VrCtrAppoggio(3), 2, 1))

                VrCtrAppoggio(3) = 10 - VrCtrAppoggio(3)

                If VrCtrAppoggio(3) = 10 Then VrCtrAppoggio(3) = 0

                ' The eleventh character is the stated check digit, and the result is True only if
                ' it equals the computed one.
                VarTmp(0) = CInt(Mid(PIVA, 11, 1))

                If VrCtrAppoggio(3) = VarTmp(0) Then

                    CheckPartitaIVA = True

                Else

                    CheckPartitaIVA = False

                End If

            End If
        Else
            ' Other states get no checksum, only the per-country format test.
            CheckPartitaIVA = ControlloCodiceIVAEuropeo(StatoPiva, PIVA)

        End If


    End Function

    ''' <summary>
    ''' Returns True when CodiceIVA fits the Like pattern listed for CodiceStato, or when the state
    ''' code is not listed at all. The patterns hold no country prefix, so the number must be passed
    ''' without one.
    ''' </summary>
    Public Function ControlloCodiceIVAEuropeo(ByVal CodiceStato As String, ByVal CodiceIVA As String) As Boolean

        ' False is the default. Each Case sets True only on a match, so an unmatched length or
        ' pattern leaves the result False.
        ControlloCodiceIVAEuropeo = False

        Dim CharPosition As Integer

        ' An empty CodiceIVA skips this loop. It then fails every listed pattern but is still
        ' accepted by Case Else for an unlisted state.
        For CharPosition = 1 To Len(CodiceIVA)

            ' A character outside A-Z that is also not a digit jumps straight to ErrorHandler,
            ' which returns False whatever the state.
            If Mid(CodiceIVA, CharPosition, 1) Like "[!A-Z]" Then

                If Not Mid(CodiceIVA, CharPosition, 1) Like "#" Then

                    GoTo ErrorHandler

                End If

            End If

        Next CharPosition

        '    'Codice  Descrizione                   Lunghezza
        '    '--------------------------------------------------
        '    'AT      Austria                        9
        '    'BE      Belgio                         10
        '    'BG      Bulgaria                       9<10<
        '    'CY      Cipro                          9
        '    'DK      Danimarca                      8
        '    'EE      Estonia                        9
        '    'FI      Finlandia                      8
        '    'FR      Francia                        11
        '    'DE      Germania                       9
        '    'GB      Gran Bretagna                  9<12>5<<>GD###<>HA###
        '    'GR/EL   Grecia                         9
        '    'IE      Irlanda                        8<9<
        '    'IT      Italia                         11
        '    'LV      Lettonia                       11
        '    'LT      Lituania                       9<12<
        '    'LU      Lussemburgo                    8
        '    'MT      Malta                          8
        '    'NL      Olanda                         14
        '    'PL      Polonia                        10
        '    'PT      Portogallo                     9
        '    'CZ      Repubblica Ceca                8<9<10
        '    'RO      Romania                        2<=Len<=10
        '    'SK      Slovacchia                     10
        '    'SI      Slovenia                       8
        '    'ES      Spagna                         9<>[A-Z]########<>########[A-Z]<>[A-Z]#######[A-Z]
        '    'SE      Svezia                         12
        '    'HU      Ungheria                       8

        Select Case CodiceStato

            Case "AT"
                If CodiceIVA Like "U########" Then ControlloCodiceIVAEuropeo = True

            Case "BE"
                If CodiceIVA Like "0#########" Then ControlloCodiceIVAEuropeo = True

            Case "BG"
                If CodiceIVA Like "#########" Then
                    ControlloCodiceIVAEuropeo = True
                ElseIf CodiceIVA Like "##########" Then
                    ControlloCodiceIVAEuropeo = True
                End If

            Case "CY"
                If CodiceIVA Like "########[A-Z]" Then ControlloCodiceIVAEuropeo = True

            Case "DK"
                If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True

            Case "EE"
                If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True

            Case "FI"
                If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True

            ' France needs eleven characters whose last nine are digits. The ?? test accepts any
            ' first two characters, and the earlier loop has already limited them to letters and
            ' digits.
            Case "FR"
                If Len(CodiceIVA) = 11 Then
                    If Mid(CodiceIVA, 3, 9) Like "#########" Then
                        If Mid(CodiceIVA, 1, 2) Like "??" Then
                            ControlloCodiceIVAEuropeo = True
                        ElseIf Mid(CodiceIVA, 1, 2) Like "##" Then
                            ControlloCodiceIVAEuropeo = True
                        End If
                    End If
                End If

            Case "DE"
                If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True

            ' Length picks the pattern: 9 or 12 digits, or five characters made of GD or HA plus
            ' three digits. Any other length stays False.
            Case "GB"
                Select Case Len(CodiceIVA)
                    Case 9
                        If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True
                    Case 12
                        If CodiceIVA Like "############" Then ControlloCodiceIVAEuropeo = True
                    Case 5
                        If CodiceIVA Like "GD###" Then ControlloCodiceIVAEuropeo = True
                        If CodiceIVA Like "HA###" Then ControlloCodiceIVAEuropeo = True
                End Select

            Case "HR"
                If CodiceIVA Like "###########" Then ControlloCodiceIVAEuropeo = True

            Case "EL"
                If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True

            ' An 8-character number is a digit, any letter or digit, five digits and a final
            ' letter. A 9-character number is seven digits followed by two letters.
            Case "IE"
                Select Case Len(CodiceIVA)
                    Case 8
                        If CodiceIVA Like "#?#####[A-Z]" Then ControlloCodiceIVAEuropeo = True
                    Case 9
                        If CodiceIVA Like "#######[A-Z][A-Z]" Then ControlloCodiceIVAEuropeo = True
                End Select

            Case "IT"
                If CodiceIVA Like "###########" Then ControlloCodiceIVAEuropeo = True

            Case "LV"
                If CodiceIVA Like "###########" Then ControlloCodiceIVAEuropeo = True

            Case "LT"
                Select Case Len(CodiceIVA)
                    Case 9
                        If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True
                    Case 12
                        If CodiceIVA Like "############" Then ControlloCodiceIVAEuropeo = True
                End Select

            Case "LU"
                If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True

            Case "MT"
                If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True

            ' Twelve characters are needed: nine digits, the letter B, then two digits.
            Case "NL"
                If CodiceIVA Like "#########B##" Then ControlloCodiceIVAEuropeo = True

            Case "PL"
                If CodiceIVA Like "##########" Then ControlloCodiceIVAEuropeo = True

            Case "PT"
                If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True

            Case "CZ"
                Select Case Len(CodiceIVA)
                    Case 8
                        If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True
                    Case 9
                        If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True
                    Case 10
                        If CodiceIVA Like "##########" Then ControlloCodiceIVAEuropeo = True
                End Select

            ' Any run of 2 to 10 digits is accepted, each length being tested with its own
            ' all-digit pattern.
            Case "RO"
                If Len(CodiceIVA) >= 2 And Len(CodiceIVA) <= 10 Then
                    Select Case Len(CodiceIVA)
                        Case 2
                            If CodiceIVA Like "##" Then ControlloCodiceIVAEuropeo = True
                        Case 3
                            If CodiceIVA Like "###" Then ControlloCodiceIVAEuropeo = True
                        Case 4
                            If CodiceIVA Like "####" Then ControlloCodiceIVAEuropeo = True
                        Case 5
                            If CodiceIVA Like "#####" Then ControlloCodiceIVAEuropeo = True
                        Case 6
                            If CodiceIVA Like "######" Then ControlloCodiceIVAEuropeo = True
                        Case 7
                            If CodiceIVA Like "#######" Then ControlloCodiceIVAEuropeo = True
                        Case 8
                            If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True
                        Case 9
                            If CodiceIVA Like "#########" Then ControlloCodiceIVAEuropeo = True
                        Case 10
                            If CodiceIVA Like "##########" Then ControlloCodiceIVAEuropeo = True
                    End Select
                End If

            Case "SK"
                If CodiceIVA Like "##########" Then ControlloCodiceIVAEuropeo = True

            Case "SI"
                If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True

            ' Three nine-character layouts are accepted: a letter then eight digits, eight digits
            ' then a letter, or letters at both ends around seven digits.
            Case "ES"
                If CodiceIVA Like "[A-Z]########" Then ControlloCodiceIVAEuropeo = True
                If CodiceIVA Like "########[A-Z]" Then ControlloCodiceIVAEuropeo = True
                If CodiceIVA Like "[A-Z]#######[A-Z]" Then ControlloCodiceIVAEuropeo = True

            Case "SE"
                If CodiceIVA Like "############" Then ControlloCodiceIVAEuropeo = True

            Case "HU"
                If CodiceIVA Like "########" Then ControlloCodiceIVAEuropeo = True

            ' A state code not listed above, including an empty one, is accepted once the
            ' character check has passed.
            Case Else
                ControlloCodiceIVAEuropeo = True

        End Select

        ' Leaving here keeps a successful match from falling into ErrorHandler, which would reset
        ' the result to False.
        Exit Function

ErrorHandler:

        ' Reached only from the character check, so any non-alphanumeric character rejects the
        ' number whatever the state.
        ControlloCodiceIVAEuropeo = False

        Exit Function

    End Function

End Module
End Namespace
