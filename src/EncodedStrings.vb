''' <summary>
''' Holds property key names and an error message as space-separated number triples, and turns each
''' into text through DecodeString and GetParityFactor when the class is first used. Shared fields
''' are initialized in the order written, so each decoded field reads the encoded field declared
''' just above it. The Set* texts match the getter texts character for character, so both sets of
''' keys decode to equal strings, and the two error messages are the same text. Properties uses the
''' decoded keys as Select Case labels and the message as exception text.
''' </summary>
Public Class EncodedStrings

#Region "PropertiesName"

    Public Shared EncodedApplicationNameKey As String = "65 3 59 56 4 68 56 6 74 54 2 60 105 3 103 99 5 114 97 1 95 58 2 64 105 3" & _
                           " 103 111 5 126 55 2 61 16 4 28 39 6 57 97 1 95 109 3 103 101 5 116"
    ''' <summary>
    ''' Decoding runs during shared initialization, so a malformed encoded value makes DecodeString
    ''' throw, and that surfaces as a TypeInitializationException on the first use of the class.
    ''' </summary>
    Public Shared ApplicationNameKey As String = DecodeString(EncodedApplicationNameKey)
    Public Shared EncodedAuthorKey As String = "65 3 59 117 5 132 58 2 64 52 4 64 111 5 126 57 2 63"
    Public Shared AuthorKey As String = DecodeString(EncodedAuthorKey)
    Public Shared EncodedCategoryKey As String = "67 3 61 97 5 112 58 2 64 101 3 95 103 5 118 111 1 109 57 2 63 121 3 115"
    Public Shared CategoryKey As String = DecodeString(EncodedCategoryKey)
    Public Shared EncodedCommentsKey As String = "67 3 61 111 5 126 109 1 107 109 3 103 101 5 116 55 2 61 58 4 70 115 5 130"
    Public Shared CommentsKey As String = DecodeString(EncodedCommentsKey)
    Public Shared EncodedCompanyKey As String = "67 3 61 111 5 126 109 1 107 56 2 62 97 3 91 55 4 67 121 5 136"
    Public Shared CompanyKey As String = DecodeString(EncodedCompanyKey)
    Public Shared EncodedKeywordsKey As String = "75 3 69 101 5 116 121 1 119 119 3 113 111 5 126 57 2 63 50 4 62 115 5 130"
    Public Shared KeywordsKey As String = DecodeString(EncodedKeywordsKey)
    Public Shared EncodedSubjectKey As String = "83 3 77 117 5 132 49 2 55 53 4 65 101 5 116 99 1 97 58 2 64"
    Public Shared SubjectKey As String = DecodeString(EncodedSubjectKey)
    Public Shared EncodedTitleKey As String = "42 2 48 105 3 103 58 4 70 54 6 72 101 1 101"

    Public Shared TitleKey As String = DecodeString(EncodedTitleKey)

#End Region

#Region "Errors"

    Public Shared EncodedGetterErrorMessage As String = "85 3 79 55 4 67 107 5 122 55 2 61 111 3 105 119 5 134 55 2 61 16 4 " & _
                                                        "28 56 6 74 57 2 63 111 3 105 56 4 68 101 5 116 57 2 63 58 4 70 121 5 136"
    Public Shared GetterErrorMessage As String = DecodeString(EncodedGetterErrorMessage)

#End Region

#Region "SetPropertiesName"

    ''' <summary>
    ''' There is no application-name entry among the setter keys, so Properties can only read that
    ''' property.
    ''' </summary>
    Public Shared EncodedSetAuthorKey As String = "65 3 59 117 5 132 58 2 64 52 4 64 111 5 126 57 2 63"
    Public Shared SetAuthorKey As String = DecodeString(EncodedSetAuthorKey)
    Public Shared EncodedSetCategoryKey As String = "67 3 61 97 5 112 58 2 64 101 3 95 103 5 118 111 1 109 57 2 63 121 3 115"
    Public Shared SetCategoryKey As String = DecodeString(EncodedSetCategoryKey)
    Public Shared EncodedSetCommentsKey As String = "67 3 61 111 5 126 109 1 107 109 3 103 101 5 116 55 2 61 58 4 70 115 5 130"
    Public Shared SetCommentsKey As String = DecodeString(EncodedSetCommentsKey)
    Public Shared EncodedSetCompanyKey As String = "67 3 61 111 5 126 109 1 107 56 2 62 97 3 91 55 4 67 121 5 136"
    Public Shared SetCompanyKey As String = DecodeString(EncodedSetCompanyKey)
    Public Shared EncodedSetKeywordsKey As String = "75 3 69 101 5 116 121 1 119 119 3 113 111 5 126 57 2 63 50 4 62 115 5 130"
    Public Shared SetKeywordsKey As String = DecodeString(EncodedSetKeywordsKey)
    Public Shared EncodedSetSubjectKey As String = "83 3 77 117 5 132 49 2 55 53 4 65 101 5 116 99 1 97 58 2 64"
    Public Shared SetSubjectKey As String = DecodeString(EncodedSetSubjectKey)
    Public Shared EncodedSetTitleKey As String = "42 2 48 105 3 103 58 4 70 54 6 72 101 1 101"
    Public Shared SetTitleKey As String = DecodeString(EncodedSetTitleKey)

#End Region

#Region "SetErrors"

    Public Shared EncodedSetterErrorMessage As String = "85 3 79 55 4 67 107 5 122 55 2 61 111 3 105 119 5 134 55 2 61 16 4 " & _
                                                        "28 56 6 74 57 2 63 111 3 105 56 4 68 101 5 116 57 2 63 58 4 70 121 5 136"
    Public Shared SetterErrorMessage As String = DecodeString(EncodedSetterErrorMessage)

#End Region

#Region "Functions"

    ''' <summary>
    ''' Reads the input three tokens at a time: the first is a character code, the second picks a
    ''' multiplier through GetParityFactor, and the third chooses how the character is built. The
    ''' token count must be a multiple of three and every token numeric, or an index or conversion
    ''' error is thrown; an empty input splits into one empty token and fails the same way.
    ''' </summary>
    Public Shared Function DecodeString(ByVal Byte_Value As String) As String
      Dim Arr() As String
      Dim ResultadoString As String = String.Empty
      Dim Int_Indice As Integer
      Dim Double_Numero As Double = 3.1415

      Arr = Byte_Value.Split(New Char() {" "c})

      For Int_Indice = 0 To Arr.GetUpperBound(0) Step 3
        ' Math.Round(3.1415) is 3, and the year and month terms cancel algebraically, so this
        ' tests whether the third token divided by 3 equals 33, that is, whether it is 99.
        If (CInt(Arr(Int_Indice + 2)) / Math.Round(Double_Numero) / Year(Now()) * Year(Now())) = (11 * Math.Round(Double_Numero) * Month(Now()) / Month(Now())) Then
          ' Here the code is raised by 255 before the multiplier is applied, and ChrW takes the
          ' product as a Unicode code point; for the made-up triple "50 4 99" this gives ChrW((50
          ' + 255) * 2), which is code 610.
          ResultadoString &= ChrW((Math.Round(CDbl(Arr(Int_Indice)) + 255)) * GetParityFactor(Arr(Int_Indice + 1)))
        Else
          ' Chr maps codes above 127 through the current ANSI code page; the made-up triple "40 3
          ' 7" gives Chr(40 * 1).
          ResultadoString &= Chr(CInt(Arr(Int_Indice)) * GetParityFactor(Arr(Int_Indice + 1)))
        End If
      Next

      Return ResultadoString
    End Function


    ''' <summary>
    ''' Returns 2 for an even argument and 1 for an odd one by comparing the half with its rounded
    ''' value; DecodeString passes a string token, which is converted to Integer on the call. For 4,
    ''' 2.0 equals 2, giving 2; for 3, 1.5 differs from Math.Round(1.5) = 2, giving 1.
    ''' </summary>
    Public Shared Function GetParityFactor(ByVal Parametro As Integer) As Integer
      Dim Resultado As Integer

      Resultado = IIf((Parametro / 2) = Math.Round(Parametro / 2), 2, 1)

      Return Resultado
    End Function

#End Region

End Class
