' Stand-in for the AMS.Profile library, written for this project: a small working replacement
' with only the members the forms call to keep the jobs in BackupJobs.xml. The file reads
'   <profile><section name="Job"><entry name="Items">2</entry>...</section></profile>
' and can be read and edited by hand.
Imports System.IO
Imports System.Linq
Imports System.Xml.Linq

Namespace AMS.Profile

    Public Class Xml
        Public Property Name As String
        Private mBuffer As XmlBuffer

        ''' <summary>Until the buffer is disposed, every read and write goes to one loaded copy of the file.</summary>
        Public Function Buffer() As XmlBuffer
            mBuffer = New XmlBuffer(Me, Load())
            Return mBuffer
        End Function

        Friend Sub EndBuffer()
            mBuffer = Nothing
        End Sub

        Friend Function Load() As XDocument
            If File.Exists(Name) Then Return XDocument.Load(Name)
            Return New XDocument(New XElement("profile"))
        End Function

        Private Function Document() As XDocument
            If mBuffer IsNot Nothing Then Return mBuffer.Document
            Return Load()
        End Function

        Private Sub Changed(doc As XDocument)
            If mBuffer IsNot Nothing Then
                mBuffer.Changed = True
            Else
                doc.Save(Name)
            End If
        End Sub

        Private Shared Function Find(parent As XElement, tag As String, key As String) As XElement
            Return parent.Elements(tag).FirstOrDefault(Function(x) CStr(x.Attribute("name")) = key)
        End Function

        ''' <summary>Nothing when the section or the entry is missing.</summary>
        Public Function GetValue(section As String, entry As String) As Object
            Dim sectionElement As XElement = Find(Document().Root, "section", section)
            If sectionElement Is Nothing Then Return Nothing
            Dim entryElement As XElement = Find(sectionElement, "entry", entry)
            If entryElement Is Nothing Then Return Nothing
            Return entryElement.Value
        End Function

        Public Sub SetValue(section As String, entry As String, value As Object)
            Dim doc As XDocument = Document()
            Dim sectionElement As XElement = Find(doc.Root, "section", section)
            If sectionElement Is Nothing Then
                sectionElement = New XElement("section", New XAttribute("name", section))
                doc.Root.Add(sectionElement)
            End If
            Dim entryElement As XElement = Find(sectionElement, "entry", entry)
            If entryElement Is Nothing Then
                entryElement = New XElement("entry", New XAttribute("name", entry))
                sectionElement.Add(entryElement)
            End If
            entryElement.Value = If(value Is Nothing, "", value.ToString())
            Changed(doc)
        End Sub

        Public Sub RemoveSection(section As String)
            Dim doc As XDocument = Document()
            Dim sectionElement As XElement = Find(doc.Root, "section", section)
            If sectionElement IsNot Nothing Then
                sectionElement.Remove()
                Changed(doc)
            End If
        End Sub

        ''' <summary>An empty array when the file has no sections.</summary>
        Public Function GetSectionNames() As String()
            Return Document().Root.Elements("section").Select(Function(x) CStr(x.Attribute("name"))).ToArray()
        End Function
    End Class

    Public Class XmlBuffer
        Implements IDisposable

        Private ReadOnly mProfile As Xml
        Friend ReadOnly Document As XDocument
        Friend Changed As Boolean

        Friend Sub New(profile As Xml, doc As XDocument)
            mProfile = profile
            Document = doc
        End Sub

        ''' <summary>Writes the copy back, creating the file if needed, when something changed.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            mProfile.EndBuffer()
            If Changed Then Document.Save(mProfile.Name)
            Changed = False
        End Sub
    End Class

End Namespace
