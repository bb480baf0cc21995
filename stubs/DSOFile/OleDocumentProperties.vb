' Stand-in for Microsoft's DSOFile COM component, which needs Windows COM: only the members that
' src/Properties.vb calls, doing the real work on the file through NPOI's OLE property sets.
Imports System.IO
Imports NPOI.HPSF
Imports NPOI.POIFS.FileSystem

''' <summary>
''' Open reads the whole file into memory and lets go of it, so no handle stays open until Close.
''' </summary>
Public Class OleDocumentProperties

  Private FileName_V As String
  Private Document_V As HPSFPropertiesOnlyDocument
  Private SummaryProperties_V As SummaryProperties

  Public ReadOnly Property SummaryProperties() As SummaryProperties
    Get
      Return SummaryProperties_V
    End Get
  End Property

  Public Sub Open(ByVal FileName As String, ByVal OpenReadOnly As Boolean)
    FileName_V = FileName
    Using Stream As FileStream = File.OpenRead(FileName)
      Document_V = New HPSFPropertiesOnlyDocument(New POIFSFileSystem(Stream))
    End Using
    ' Adds the property sets that the file lacks, so every field can be read and set.
    Document_V.CreateInformationProperties()
    SummaryProperties_V = New SummaryProperties(Document_V)
  End Sub

  ''' <summary>
  ''' True writes the document, with its changed properties, back over the same file.
  ''' </summary>
  Public Sub Close(ByVal SaveBeforeClose As Boolean)
    If SaveBeforeClose Then
      Using Stream As FileStream = File.Create(FileName_V)
        Document_V.Write(Stream)
      End Using
    End If
    Document_V = Nothing
    SummaryProperties_V = Nothing
  End Sub

End Class

''' <summary>
''' The summary fields of an open document: Category and Company live in its document summary
''' property set, the rest in its summary property set.
''' </summary>
Public Class SummaryProperties

  Private Summary_V As SummaryInformation
  Private DocumentSummary_V As DocumentSummaryInformation

  Friend Sub New(ByVal Document As HPSFPropertiesOnlyDocument)
    Summary_V = Document.SummaryInformation
    DocumentSummary_V = Document.DocumentSummaryInformation
  End Sub

  Public ReadOnly Property ApplicationName() As String
    Get
      Return Summary_V.ApplicationName
    End Get
  End Property

  Public Property Author() As String
    Get
      Return Summary_V.Author
    End Get
    Set(ByVal value As String)
      Summary_V.Author = value
    End Set
  End Property

  Public Property Category() As String
    Get
      Return DocumentSummary_V.Category
    End Get
    Set(ByVal value As String)
      DocumentSummary_V.Category = value
    End Set
  End Property

  Public Property Comments() As String
    Get
      Return Summary_V.Comments
    End Get
    Set(ByVal value As String)
      Summary_V.Comments = value
    End Set
  End Property

  Public Property Company() As String
    Get
      Return DocumentSummary_V.Company
    End Get
    Set(ByVal value As String)
      DocumentSummary_V.Company = value
    End Set
  End Property

  Public Property Keywords() As String
    Get
      Return Summary_V.Keywords
    End Get
    Set(ByVal value As String)
      Summary_V.Keywords = value
    End Set
  End Property

  Public Property Subject() As String
    Get
      Return Summary_V.Subject
    End Get
    Set(ByVal value As String)
      Summary_V.Subject = value
    End Set
  End Property

  Public Property Title() As String
    Get
      Return Summary_V.Title
    End Get
    Set(ByVal value As String)
      Summary_V.Title = value
    End Set
  End Property

End Class
