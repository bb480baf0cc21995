' Reads or writes one summary property of a document file through the DSOFile
' OleDocumentProperties object, choosing the property by comparing the caller's key with the
' decoded key strings from EncodedStrings. FileName must be set before either method is called,
' because both open that path. Each call opens the document, acts on a single property and closes
' it again, so no handle is kept between calls.
Imports System.ComponentModel
Imports DSOFile

Public Class Properties
  Inherits Component

  Private FileName_V As String

  <Browsable(True)> _
  Public Property FileName() As String
    Get
      Return FileName_V
    End Get
    Set(ByVal value As String)
      FileName_V = value
    End Set
  End Property

  Public Function GetPropertyValue(ByVal TypeValue As String) As String
    Dim OLEFile As New OleDocumentProperties
    Dim Valor As String

    ' The Open call sits outside the Try, so a failed open leaves nothing to close.
    OLEFile.Open(FileName_V, True)

    Try
      Select Case TypeValue
        Case EncodedStrings.ApplicationNameKey
          Valor = OLEFile.SummaryProperties.ApplicationName
        Case EncodedStrings.AuthorKey
          Valor = OLEFile.SummaryProperties.Author
        Case EncodedStrings.CategoryKey
          Valor = OLEFile.SummaryProperties.Category
        Case EncodedStrings.CommentsKey
          Valor = OLEFile.SummaryProperties.Comments
        Case EncodedStrings.CompanyKey
          Valor = OLEFile.SummaryProperties.Company
        Case EncodedStrings.KeywordsKey
          Valor = OLEFile.SummaryProperties.Keywords
        Case EncodedStrings.SubjectKey
          Valor = OLEFile.SummaryProperties.Subject
        Case EncodedStrings.TitleKey
          Valor = OLEFile.SummaryProperties.Title
        Case Else
          ' An unrecognised key ends up here and passes through the Catch below in the same way as
          ' a failed read.
          Throw New Exception(EncodedStrings.GetterErrorMessage)
      End Select
    Catch
      ' The document is not left open when the key is unknown or the read fails.
      OLEFile.Close(False)
      Throw
    End Try

    OLEFile.Close(False)

    Return Valor
  End Function

  ''' <summary>
  ''' Returns True whenever it returns at all; an unknown key raises an exception instead of
  ''' returning False.
  ''' </summary>
  Public Function SetPropertyValue(ByVal TypeValue As String, ByVal Value As String) As Boolean
    Dim OLEFile As New OleDocumentProperties
    Dim Resultado As Boolean = False

    OLEFile.Open(FileName_V, False)

    Try
      Select Case TypeValue
        Case EncodedStrings.SetAuthorKey
          OLEFile.SummaryProperties.Author = Value
          Resultado = True
        Case EncodedStrings.SetCategoryKey
          OLEFile.SummaryProperties.Category = Value
          Resultado = True
        Case EncodedStrings.SetCommentsKey
          OLEFile.SummaryProperties.Comments = Value
          Resultado = True
        Case EncodedStrings.SetCompanyKey
          OLEFile.SummaryProperties.Company = Value
          Resultado = True
        Case EncodedStrings.SetKeywordsKey
          OLEFile.SummaryProperties.Keywords = Value
          Resultado = True
        Case EncodedStrings.SetSubjectKey
          OLEFile.SummaryProperties.Subject = Value
          Resultado = True
        Case EncodedStrings.SetTitleKey
          OLEFile.SummaryProperties.Title = Value
          Resultado = True
        Case Else
          Throw New Exception(EncodedStrings.SetterErrorMessage)
      End Select
    Catch
      ' The failed assignment is not saved, and the document is not left open.
      OLEFile.Close(False)
      Throw
    End Try

    ' Changes are saved only on this path, after an assignment has succeeded.
    OLEFile.Close(True)

    Return Resultado
  End Function

End Class
