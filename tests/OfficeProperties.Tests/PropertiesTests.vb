Imports System.IO
Imports Xunit

''' <summary>
''' sample.doc was made by LibreOffice from a text document whose metadata held the values below;
''' LibreOffice writes no application name, category or company.
''' </summary>
Public Class PropertiesTests

  ''' <summary>
  ''' The sample file is looked up in the test assembly's output directory, so it must be copied
  ''' there with the build.
  ''' </summary>
  Private Shared ReadOnly Sample As String = Path.Combine(AppContext.BaseDirectory, "sample.doc")

  <Fact>
  Public Sub GetPropertyValueReadsTheSampleValues()
    Dim Props As New Properties With {.FileName = Sample}
    Assert.Equal("Quarterly report", Props.GetPropertyValue(EncodedStrings.TitleKey))
    Assert.Equal("Sales figures", Props.GetPropertyValue(EncodedStrings.SubjectKey))
    Assert.Equal("Ana Lima", Props.GetPropertyValue(EncodedStrings.AuthorKey))
    Assert.Equal("sales", Props.GetPropertyValue(EncodedStrings.KeywordsKey))
    Assert.Equal("First draft", Props.GetPropertyValue(EncodedStrings.CommentsKey))
    Assert.Null(Props.GetPropertyValue(EncodedStrings.ApplicationNameKey))
    Assert.Null(Props.GetPropertyValue(EncodedStrings.CategoryKey))
    Assert.Null(Props.GetPropertyValue(EncodedStrings.CompanyKey))
  End Sub

  <Fact>
  Public Sub SetPropertyValueStoresEachSettableKey()
    ' Writes go to a GUID-named copy in the temp folder, so the shared sample stays unchanged and
    ' runs cannot collide on one file.
    Dim Copy As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".doc")
    File.Copy(Sample, Copy)
    Dim Keys() As String = {EncodedStrings.SetAuthorKey, EncodedStrings.SetCategoryKey, _
      EncodedStrings.SetCommentsKey, EncodedStrings.SetCompanyKey, EncodedStrings.SetKeywordsKey, _
      EncodedStrings.SetSubjectKey, EncodedStrings.SetTitleKey}
    ' GetKeys is index-aligned with Keys: the value written through Keys(I) is read back through
    ' GetKeys(I), so both lists must keep the same order.
    Dim GetKeys() As String = {EncodedStrings.AuthorKey, EncodedStrings.CategoryKey, _
      EncodedStrings.CommentsKey, EncodedStrings.CompanyKey, EncodedStrings.KeywordsKey, _
      EncodedStrings.SubjectKey, EncodedStrings.TitleKey}
    Try
      Dim Writer As New Properties With {.FileName = Copy}
      For I As Integer = 0 To Keys.Length - 1
        Assert.True(Writer.SetPropertyValue(Keys(I), "New value " & I))
      Next
      ' A second instance reads the copy, so the values come back by reopening the file rather
      ' than through the instance that wrote them.
      Dim Reader As New Properties With {.FileName = Copy}
      For I As Integer = 0 To GetKeys.Length - 1
        Assert.Equal("New value " & I, Reader.GetPropertyValue(GetKeys(I)))
      Next
    Finally
      ' The copy is deleted even when an assertion fails.
      File.Delete(Copy)
    End Try
  End Sub

  <Fact>
  Public Sub UnknownKeysThrowWithTheirMessages()
    Dim Props As New Properties With {.FileName = Sample}
    ' Assert.Throws(Of Exception) passes only for exactly Exception, not a subclass, so an empty
    ' key must raise a plain Exception.
    Assert.Equal(EncodedStrings.GetterErrorMessage, _
      Assert.Throws(Of Exception)(Function() Props.GetPropertyValue("")).Message)
    ' ApplicationNameKey has no Set counterpart, so setting it is expected to fail.
    Assert.Equal(EncodedStrings.SetterErrorMessage, _
      Assert.Throws(Of Exception)(Function() Props.SetPropertyValue(EncodedStrings.ApplicationNameKey, "x")).Message)
  End Sub

End Class
