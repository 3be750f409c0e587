' Stand-in for Microsoft Word's automation object (Word.Application), used because Word can't
' be had on this platform (Linux/Mono). CreateObject("Word.Application") finds this class by its
' ProgId. Only the members the program calls are here: Documents.Add, Visible, ActiveDocument,
' Bookmarks.Exists, Bookmarks(name).Range.Text. The filled document is written as a .docx file
' to the user's documents folder after every change, so the file always holds the latest state.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

<ComVisible(True), ProgId("Word.Application")>
Public Class WordApplication
    Private m_Documents As WordDocuments
    Private m_ActiveDocument As WordDocument
    Private m_Visible As Boolean

    Public Sub New()
        m_Documents = New WordDocuments(Me)
    End Sub

    Public ReadOnly Property Documents() As WordDocuments
        Get
            Return m_Documents
        End Get
    End Property

    Public Property ActiveDocument() As WordDocument
        Get
            Return m_ActiveDocument
        End Get
        Friend Set(ByVal value As WordDocument)
            m_ActiveDocument = value
        End Set
    End Property

    Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            m_Visible = value
        End Set
    End Property

    Public Class WordDocuments
        Private m_App As WordApplication

        Friend Sub New(ByVal app As WordApplication)
            m_App = app
        End Sub

        ' Makes a new document from the template, as Word does, and makes it the active one.
        Public Function Add(ByVal Template As String) As WordDocument
            Dim doc As New WordDocument(Template)
            m_App.ActiveDocument = doc
            Return doc
        End Function
    End Class

    Public Class WordDocument
        Private m_Stream As MemoryStream
        Private m_Package As WordprocessingDocument
        Private m_FilePath As String
        Private m_Written As Boolean
        Private m_Bookmarks As WordBookmarks

        Friend Sub New(ByVal templatePath As String)
            ' The template is read into memory (File.ReadAllBytes throws when it is missing) and
            ' its main part's content type is changed from template to document, as Word does.
            Dim bytes() As Byte = File.ReadAllBytes(templatePath)
            m_Stream = New MemoryStream()
            m_Stream.Write(bytes, 0, bytes.Length)
            m_Package = WordprocessingDocument.Open(m_Stream, True)
            m_Package.ChangeDocumentType(WordprocessingDocumentType.Document)
            Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Directory.CreateDirectory(folder)
            m_FilePath = Path.Combine(folder, Path.GetFileNameWithoutExtension(templatePath) & "_" &
                                      DateTime.Now.ToString("yyyyMMdd_HHmmss_fff", CultureInfo.InvariantCulture) & ".docx")
            m_Bookmarks = New WordBookmarks(Me)
        End Sub

        Public ReadOnly Property Bookmarks() As WordBookmarks
            Get
                Return m_Bookmarks
            End Get
        End Property

        Friend Function FindStart(ByVal name As String) As W.BookmarkStart
            Return m_Package.MainDocumentPart.Document.Descendants(Of W.BookmarkStart)().FirstOrDefault(
                Function(b) b.Name IsNot Nothing AndAlso String.Equals(b.Name.Value, name, StringComparison.OrdinalIgnoreCase))
        End Function

        ' The runs lying between the bookmark's start and its end, in document order.
        Friend Function RunsOf(ByVal bmStart As W.BookmarkStart) As List(Of W.Run)
            Dim all As List(Of OpenXmlElement) = m_Package.MainDocumentPart.Document.Descendants().ToList()
            Dim bmEnd As W.BookmarkEnd = all.OfType(Of W.BookmarkEnd)().FirstOrDefault(
                Function(e) e.Id IsNot Nothing AndAlso bmStart.Id IsNot Nothing AndAlso e.Id.Value = bmStart.Id.Value)
            Dim iStart As Integer = all.IndexOf(bmStart)
            Dim iEnd As Integer = If(bmEnd Is Nothing, iStart, all.IndexOf(bmEnd))
            Return all.Skip(iStart + 1).Take(System.Math.Max(0, iEnd - iStart - 1)).OfType(Of W.Run)().ToList()
        End Function

        Friend Sub Save()
            m_Package.MainDocumentPart.Document.Save()
            m_Package.Clone(m_FilePath).Dispose()
            If Not m_Written Then
                m_Written = True
                Console.WriteLine("Word-Stand-in: Dokument gespeichert: " & m_FilePath)
            End If
        End Sub
    End Class

    Public Class WordBookmarks
        Private m_Doc As WordDocument

        Friend Sub New(ByVal doc As WordDocument)
            m_Doc = doc
        End Sub

        Public Function Exists(ByVal Name As String) As Boolean
            Return m_Doc.FindStart(Name) IsNot Nothing
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As WordBookmark
            Get
                Dim bmStart As W.BookmarkStart = m_Doc.FindStart(Name)
                If bmStart Is Nothing Then
                    Throw New ArgumentException("Das angeforderte Element ist nicht in der Sammlung vorhanden: " & Name)
                End If
                Return New WordBookmark(m_Doc, bmStart)
            End Get
        End Property
    End Class

    Public Class WordBookmark
        Private m_Range As WordRange

        Friend Sub New(ByVal doc As WordDocument, ByVal bmStart As W.BookmarkStart)
            m_Range = New WordRange(doc, bmStart)
        End Sub

        Public ReadOnly Property Range() As WordRange
            Get
                Return m_Range
            End Get
        End Property
    End Class

    Public Class WordRange
        Private m_Doc As WordDocument
        Private m_Start As W.BookmarkStart

        Friend Sub New(ByVal doc As WordDocument, ByVal bmStart As W.BookmarkStart)
            m_Doc = doc
            m_Start = bmStart
        End Sub

        ' Setting the text replaces whatever lay between the bookmark's start and end, keeping
        ' the formatting of the first replaced run, then writes the document file anew.
        Public WriteOnly Property Text() As String
            Set(ByVal value As String)
                Dim runs As List(Of W.Run) = m_Doc.RunsOf(m_Start)
                Dim newRun As New W.Run()
                If runs.Count > 0 AndAlso runs(0).RunProperties IsNot Nothing Then
                    newRun.Append(runs(0).RunProperties.CloneNode(True))
                End If
                newRun.Append(New W.Text(value) With {.Space = SpaceProcessingModeValues.Preserve})
                For Each r As W.Run In runs
                    r.Remove()
                Next
                m_Start.InsertAfterSelf(newRun)
                m_Doc.Save()
            End Set
        End Property
    End Class
End Class
