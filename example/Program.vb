Imports OfficeProperties

''' <summary>
''' Prints the eight summary properties of the document given as the first argument; a second
''' argument is first stored as the document's title.
''' </summary>
Module Program

  Sub Main(ByVal args() As String)
    Dim Props As New Properties With {.FileName = args(0)}
    If args.Length > 1 Then Props.SetPropertyValue(EncodedStrings.SetTitleKey, args(1))
    For Each Key As String In New String() {EncodedStrings.ApplicationNameKey, EncodedStrings.AuthorKey, _
      EncodedStrings.CategoryKey, EncodedStrings.CommentsKey, EncodedStrings.CompanyKey, _
      EncodedStrings.KeywordsKey, EncodedStrings.SubjectKey, EncodedStrings.TitleKey}
      Console.WriteLine(Key & ": " & Props.GetPropertyValue(Key))
    Next
  End Sub

End Module
