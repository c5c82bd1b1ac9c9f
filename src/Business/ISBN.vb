Imports System.Text.RegularExpressions

Namespace Business

    ''' <summary>
    ''' Extracts Book ISBNs from a specified String
    ''' </summary>
    Public Class ISBN

#Region " Member Variables "

        ''' <summary>
        ''' Holds the result of the last Parse or Check call. It is Nothing until one of them runs,
        ''' and an empty array after a call that found nothing.
        ''' </summary>
        Private pISBN() As ValidatedISBN

#End Region

#Region " Methods, Mutators and Accessors "

        ''' <summary>
        ''' Gets the array containing all the extracted ISBNs
        ''' </summary>
        Public ReadOnly Property ExtractedISBNs() As ValidatedISBN()
            Get
                Return pISBN
            End Get
        End Property

        ''' <summary>
        ''' Parses the specified Content for Book ISBNs
        ''' </summary>
        ''' <param name="Content">String containing any information</param>
        ''' <returns>True if successful, otherwise False if an error occured</returns>
        Public Function Parse(ByVal Content As String) As Boolean

#Region " Variable Declaration "

            ' The optional prefix covers "ISBN", "ISBN-10" and "ISBN-13", with or without a colon,
            ' followed by one whitespace character. The first alternative takes 13 digits, where
            ' each digit after the third may be preceded by a whitespace, hyphen or en dash. The
            ' second takes 9 digits with the same separators, then a digit or X. The 13-digit form
            ' is tried first, so "978-0-306-40615-7" is not cut to ten digits.
            Dim Regex As New Regex("(?:ISBN(?:\-13|\-10)?\:?\s)?(?<isbn>\d{3}(?:[\s\-\–]?\d){10}|(?:\d[\s\-\–]?){9}[\dxX])", RegexOptions.IgnoreCase)
            Dim Match As Match
            Dim Matches As MatchCollection
            Dim Result As Boolean
            Dim ISBN As String
            Dim BadISBN As String
            Dim Chr As Char
            Dim Exists As Boolean
            Dim ExistingISBN As ValidatedISBN
            Dim Validate As New ArrayList

#End Region

#Region " Loop Through All Matched ISBN Strings "

            ' Set the array to zero length
            ReDim pISBN(-1)

            Matches = Regex.Matches(Content)
            Result = False

            If Not Matches Is Nothing AndAlso Matches.Count > 0 Then

                ' Loop through all the ISBNs
                For Each Match In Matches

                    ' Validate the ISBN
                    If Not Match.Groups("isbn") Is Nothing AndAlso Not Match.Groups("isbn").Value Is Nothing Then

                        ' Extract the ISBN
                        BadISBN = Match.Groups("isbn").ToString.ToUpper
                        ' Separators are stripped so that only digits and X remain.
                        ISBN = String.Empty
                        ' All possible characters
                        For Each Chr In BadISBN
                            ' The text was uppercased above, so only a capital X needs testing.
                            If Char.IsDigit(Chr) Or Chr = "X"c Then
                                ISBN &= Chr
                            End If
                        Next

                        ' Checky what we parsed is valid
                        If (ISBN.Length = 10 Or ISBN.Length = 13) AndAlso CheckISBN(ISBN) Then

                            ' Reaching here means both length and check digit passed. CheckISBN
                            ' cannot throw here, because the string holds only digits and X and
                            ' its length was tested first.
                            Exists = False

                            ' Check for duplicates
                            For Each ExistingISBN In Validate
                                ' Duplicates are matched by exact string, so the 10- and 13-digit
                                ' forms of one book are both kept.
                                If ExistingISBN.ISBN = ISBN Then Exists = True
                            Next

                            ' Add ISBN to list
                            If Not Exists Then
                                ExistingISBN = New ValidatedISBN(ISBN)
                                Validate.Add(ExistingISBN)
                            End If

                        End If

                    End If

                Next

                ' Did we find anything?
                If Validate.Count > 0 Then

                    ' Assign results to array
                    pISBN = Validate.ToArray(GetType(ValidatedISBN))
                    ' True only when at least one valid, distinct ISBN was found; otherwise pISBN
                    ' stays empty.
                    Result = True

                End If

            End If

            Return Result

#End Region

        End Function

        ''' <summary>
        ''' Checks the specified ISBN is valid
        ''' </summary>
        ''' <param name="ISBN">ISBN To check</param>
        ''' <returns>True if ISBN is valid, otherwise False</returns>
        Public Function Check(ByVal ISBN As String) As Boolean

            ' Clear member variable
            ReDim pISBN(-1)

            ' Check ISBN
            If CheckISBN(ISBN) Then

                ' Create array and set member variable
                Dim ISBNs(0) As ValidatedISBN
                ' Reached only when CheckISBN passed. A wrong length or an invalid character
                ' throws instead, after pISBN has already been emptied. The string is stored as
                ' given, so a lowercase x is kept.
                ISBNs(0) = New ValidatedISBN(ISBN)
                pISBN = ISBNs

                ' On a check digit mismatch the function ends without Return and yields False.
                Return True

            End If


        End Function

        ''' <summary>
        ''' Checks an ISBN is correct
        ''' </summary>
        ''' <param name="ISBN">ISBN to check</param>
        ''' <returns>If the ISBN is correct returns True, otherwise False</returns>
        Private Function CheckISBN(ByVal ISBN As String) As Boolean

#Region " ISBN Char Check "

            ' Both cases of x are accepted here. Any other character, including spaces and
            ' hyphens, throws instead of returning False.
            For Each Chr As Char In ISBN
                If Not Char.IsDigit(Chr) And Not (Chr = "x"c Or Chr = "X"c) Then
                    Throw New Exception("ISBN parameter contains an invalid character.")
                End If
            Next

#End Region

            ' Check Length
            Select Case ISBN.Length
                Case 10
#Region " ISBN 10 Check "

                    ' A final X or x counts as 10, the one check value that a single digit cannot
                    ' show.
                    If CByte(IIf(ISBN.Substring(9, 1) = "X" Or ISBN.Substring(9, 1) = "x", 10, ISBN.Substring(9, 1))) = CalculateISBN10CheckDigit(ISBN) Then
                        Return True
                    End If

                    ' Exit Function returns the Boolean default, False.
                    Exit Function

#End Region
                Case 13
#Region " ISBN 13 Check "

                    ' Only the 978 and 979 prefixes are accepted, whatever the check digit.
                    If Not (ISBN.Substring(0, 3) = "978" Or ISBN.Substring(0, 3) = "979") Then
                        Return False
                    End If

                    If CByte(ISBN.Substring(12, 1)) = CalculateISBN13CheckDigit(ISBN) Then
                        Return True
                    End If

                    Exit Function

#End Region
                Case Else
#Region " Otherwise Bad Length "
                    ' Any other length throws rather than returning False.
                    Throw New Exception("ISBN is wrong length - it must be either 10 or 13 digits.")
#End Region
            End Select

        End Function

        ''' <summary>
        ''' Calculates the ISBN 10 check digit
        ''' </summary>
        ''' <param name="ISBN">10 digit ISBN to calculate</param>
        ''' <returns>Check digit</returns>
        Public Shared Function CalculateISBN10CheckDigit(ByVal ISBN As String) As Byte

            ' Only the first nine characters are read, so either a nine-character prefix or a full
            ' ISBN-10 can be passed.
            Dim ISBNArray() As Char = ISBN.ToCharArray
            ' The largest possible sum, all nines, is 9 × 45 = 405, well within Int16.
            Dim TotalsCheck As Int16

            ' Calculate the check digit
            TotalsCheck = CInt((Char.GetNumericValue(ISBNArray(0)) * 1) + (Char.GetNumericValue(ISBNArray(1)) * 2) + (Char.GetNumericValue(ISBNArray(2)) * 3) + (Char.GetNumericValue(ISBNArray(3)) * 4) + (Char.GetNumericValue(ISBNArray(4)) * 5) + (Char.GetNumericValue(ISBNArray(5)) * 6) + (Char.GetNumericValue(ISBNArray(6)) * 7) + (Char.GetNumericValue(ISBNArray(7)) * 8) + (Char.GetNumericValue(ISBNArray(8)) * 9))

            ' Example: 030640615 gives 0·1+3·2+0·3+6·4+4·5+0·6+6·7+1·8+5·9 = 145, and 145 mod 11 =
            ' 2. The result ranges from 0 to 10.
            Return TotalsCheck Mod 11

        End Function

        ''' <summary>
        ''' Calculates the ISBN 13 check digit
        ''' </summary>
        ''' <param name="ISBN">13 digit ISBN to calculate</param>
        ''' <returns>Check digit</returns>
        Public Shared Function CalculateISBN13CheckDigit(ByVal ISBN As String) As Byte

            ' Only the first twelve characters are read, so a twelve-digit prefix or a full
            ' ISBN-13 can be passed.
            Dim ISBNArray() As Char = ISBN.ToCharArray
            Dim TotalsCheck As Int16
            Dim CheckDigit As Byte

            ' Calculate the check digit
            TotalsCheck = CInt((Char.GetNumericValue(ISBNArray(0)) * 1) + (Char.GetNumericValue(ISBNArray(1)) * 3) + (Char.GetNumericValue(ISBNArray(2)) * 1) + (Char.GetNumericValue(ISBNArray(3)) * 3) + (Char.GetNumericValue(ISBNArray(4)) * 1) + (Char.GetNumericValue(ISBNArray(5)) * 3) + (Char.GetNumericValue(ISBNArray(6)) * 1) + (Char.GetNumericValue(ISBNArray(7)) * 3) + (Char.GetNumericValue(ISBNArray(8)) * 1) + (Char.GetNumericValue(ISBNArray(9)) * 3) + (Char.GetNumericValue(ISBNArray(10)) * 1) + (Char.GetNumericValue(ISBNArray(11)) * 3))

            ' Example: 978030640615 weighted 1,3,1,3… sums to 93, and 10 − 3 = 7. A sum ending in
            ' 0 gives 10, which is folded to 0 below.
            CheckDigit = 10 - (TotalsCheck Mod 10)

            If CheckDigit = 10 Then
                Return 0
            Else
                Return CheckDigit
            End If

        End Function

        ''' <summary>
        ''' Converts the specified ISBN from ISBN10 to ISBN13 or a 978 ISBN13 to ISBN10
        ''' </summary>
        ''' <param name="ISBN">ISBN to convert, either 10 or 13</param>
        ''' <returns>ISBN converted</returns>
        Public Function ConvertISBN(ByVal ISBN As String) As ValidatedISBN

            ' Check ISBN is valid
            If CheckISBN(ISBN) Then

                ' Convert
                Select Case Len(ISBN)
                    Case 10
                        ISBN = ConvertISBN10ToISBN13(ISBN)
                    Case 13
                        ' Only the 978 prefix has ISBN-10 equivalents. A 979 ISBN is returned as is.
                        If Left(ISBN, 3) = "978" Then ISBN = ConvertISBN13ToISBN10(ISBN)
                End Select

                ' When CheckISBN returns False the function ends without Return and yields
                ' Nothing. A bad length or character throws.
                Return New ValidatedISBN(ISBN)

            End If

        End Function

        ''' <summary>
        ''' Convert an ISBN from ISBN10 to ISBN13
        ''' </summary>
        ''' <param name="ISBN">ISBN to convert</param>
        ''' <returns>ISBN in ISBN 13 Format</returns>
        Private Function ConvertISBN10ToISBN13(ByVal ISBN As String) As String

            'Grab the first 9 digits and prepend 978
            Dim ISBN13 As String = "978" & Mid(ISBN, 1, 9)

            'Calculate check digit for these 12 digits
            Dim CheckDigit As Byte = Business.ISBN.CalculateISBN13CheckDigit(ISBN13)

            'Append the check digit and return
            ISBN13 &= CheckDigit
            ' The old check digit is dropped and recalculated with the ISBN-13 weights. Example:
            ' 0306406152 becomes 9780306406157.
            Return ISBN13

        End Function

        ''' <summary>
        ''' Convert an ISBN from ISBN13 to ISBN10
        ''' </summary>
        ''' <param name="ISBN">ISBN to convert</param>
        ''' <returns>ISBN in ISBN 10 Format</returns>
        Private Function ConvertISBN13ToISBN10(ByVal ISBN As String) As String
            ' Drops the three-digit prefix and the old check digit, so 9780306406157 gives
            ' 030640615.
            Dim ISBN10 As String = Left(Right(ISBN, 10), 9)

            Dim CheckDigit As Byte = Business.ISBN.CalculateISBN10CheckDigit(ISBN10)

            ' A check value of 10 is written as X, which keeps the result at ten characters.
            If CheckDigit <> 10 Then
                ISBN10 &= CheckDigit
            Else
                ISBN10 += "X"
            End If

            Return ISBN10

        End Function

#End Region

    End Class

#Region " Validated ISBN Class "

    ''' <summary>
    ''' Class containing a validated ISBN
    ''' </summary>
    Public Class ValidatedISBN

#Region " Member Variables "

        Private pFormat As ISBNFormat
        Private pISBN As String

#End Region

#Region " Properties "

        ''' <summary>
        ''' Gets the ISBN Format
        ''' </summary>
        Public ReadOnly Property Format() As ISBNFormat
            Get
                Return pFormat
            End Get
        End Property

        ''' <summary>
        ''' Gets the validated ISBN
        ''' </summary>
        Public ReadOnly Property ISBN() As String
            Get
                Return pISBN
            End Get
        End Property

#End Region

#Region " Constructor "

        Public Sub New(ByVal ISBN As String)
            ' Format follows length alone, and any other length leaves Unknown. The string is
            ' stored unchanged and is not checked here.
            pFormat = ISBNFormat.Unknown
            Select Case ISBN.Length
                Case 10
                    pFormat = ISBNFormat.TenDigit
                Case 13
                    pFormat = ISBNFormat.ThirteenDigit
            End Select
            pISBN = ISBN
        End Sub

#End Region

    End Class

#End Region

End Namespace
