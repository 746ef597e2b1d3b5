' Stand-in for Microsoft Word, which cannot run here: a document made from a .dotx template, held as
' the paragraphs and table rows of its body and of its page header.
Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' A paragraph, or a table row whose cells are kept apart by a tab. TableId is shared by the
    ''' rows of one table and is Nothing for a paragraph.
    ''' </summary>
    Friend Class Block
        Friend Text As String
        Friend TableId As Object
    End Class

    Public Class Document
        Private Shared ReadOnly W As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
        Friend ReadOnly Body As New List(Of Block)
        Friend ReadOnly Header As New List(Of Block)

        ''' <summary>
        ''' Throws when the template is missing or is not an Office Open XML package.
        ''' </summary>
        Friend Sub New(tcTemplate As String)
            Using loZip As New ZipArchive(File.OpenRead(tcTemplate))
                Read(loZip.GetEntry("word/document.xml"), Body)
                Dim loHeader = loZip.Entries.FirstOrDefault(Function(e) e.FullName.StartsWith("word/header"))
                If loHeader IsNot Nothing Then Read(loHeader, Header)
            End Using
        End Sub

        Private Shared Sub Read(toEntry As ZipArchiveEntry, toStory As List(Of Block))
            Dim loRoot As XElement
            Using loStream = toEntry.Open()
                loRoot = XElement.Load(loStream)
            End Using
            For Each loElement In If(loRoot.Element(W + "body"), loRoot).Elements
                If loElement.Name = W + "p" Then
                    toStory.Add(New Block With {.Text = TextOf(loElement)})
                ElseIf loElement.Name = W + "tbl" Then
                    Dim loTableId As New Object
                    For Each loRow In loElement.Elements(W + "tr")
                        toStory.Add(New Block With {.TableId = loTableId, .Text = String.Join(vbTab, loRow.Elements(W + "tc").Select(AddressOf TextOf))})
                    Next
                End If
            Next
        End Sub

        ''' <summary>
        ''' All runs of a paragraph or cell joined, so a placeholder split over runs stays whole.
        ''' </summary>
        Private Shared Function TextOf(toElement As XElement) As String
            Return String.Concat(toElement.Descendants(W + "t").Select(Function(t) t.Value))
        End Function
    End Class
End Namespace
