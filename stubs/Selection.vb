' Stand-in for Microsoft Word, which cannot run here: the selection in the body or the page header,
' with its Find, and the table rows that it reaches.
Namespace Microsoft.Office.Interop.Word

    Public Class Selection
        Friend Story As List(Of Block)
        Friend Start As Integer
        Friend [End] As Integer
        Private _Find As Find
        Private _Clipboard As Block

        Public ReadOnly Property Find As Find
            Get
                If _Find Is Nothing Then _Find = New Find(Me)
                Return _Find
            End Get
        End Property

        ''' <summary>
        ''' The story's text: each block followed by its paragraph or row mark.
        ''' </summary>
        Friend Function StoryText() As String
            Return String.Concat(Story.Select(Function(b) b.Text & vbCr))
        End Function

        Friend Function OffsetOf(toBlock As Block) As Integer
            Return Story.TakeWhile(Function(b) b IsNot toBlock).Sum(Function(b) b.Text.Length + 1)
        End Function

        ''' <summary>
        ''' The block that holds character position tnPos; its mark belongs to it.
        ''' </summary>
        Private Function BlockAt(tnPos As Integer) As Block
            Return Story.FirstOrDefault(Function(b) tnPos <= OffsetOf(b) + b.Text.Length)
        End Function

        Public Sub SetRange(Start As Integer, [End] As Integer)
            Dim lnLength As Integer = StoryText.Length
            Me.Start = Math.Min(Start, lnLength)
            Me.End = Math.Min([End], lnLength)
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Me.End)
            End Get
        End Property

        ''' <summary>
        ''' Setting the text replaces what is selected and selects the new text.
        ''' </summary>
        Public Property Text As String
            Get
                Return StoryText.Substring(Start, Me.End - Start)
            End Get
            Set(value As String)
                Dim loBlock As Block = BlockAt(Start)
                Dim lnOffset As Integer = OffsetOf(loBlock)
                loBlock.Text = loBlock.Text.Substring(0, Start - lnOffset) & value & loBlock.Text.Substring(Me.End - lnOffset)
                Me.End = Start + value.Length
            End Set
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(From b In {BlockAt(Start)} Where b IsNot Nothing AndAlso b.TableId IsNot Nothing Select New Row(Me, b))
            End Get
        End Property

        ''' <summary>
        ''' The table that holds the selection: there is only one, Tables(1).
        ''' </summary>
        Public ReadOnly Property Tables(Index As Integer) As Table
            Get
                Return New Table(Me, BlockAt(Start).TableId)
            End Get
        End Property

        ''' <summary>
        ''' Copies the selected table row.
        ''' </summary>
        Public Sub Copy()
            Dim loBlock As Block = BlockAt(Start)
            If loBlock.TableId IsNot Nothing Then _Clipboard = New Block With {.Text = loBlock.Text}
        End Sub

        ''' <summary>
        ''' Inserts the copied row as a new row below the selected one; the selection stays.
        ''' </summary>
        Public Sub Paste()
            Dim loBlock As Block = BlockAt(Start)
            If _Clipboard Is Nothing OrElse loBlock.TableId Is Nothing Then Exit Sub
            Story.Insert(Story.IndexOf(loBlock) + 1, New Block With {.Text = _Clipboard.Text, .TableId = loBlock.TableId})
        End Sub

        Public Function HomeKey(Optional Unit As Object = Nothing, Optional Extend As Object = Nothing) As Integer
            SetRange(0, 0)
            Return 0
        End Function
    End Class

    Public Class Find
        Private ReadOnly _Selection As Selection

        Public Property Text As String
        Public Property MatchCase As Boolean
        ''' <summary>
        ''' Accepted but not applied: the program always sets it to False.
        ''' </summary>
        Public Property MatchWholeWord As Boolean

        Friend Sub New(toSelection As Selection)
            _Selection = toSelection
        End Sub

        Public Sub ClearFormatting()
        End Sub

        ''' <summary>
        ''' Searches from a collapsed selection to the end of the story, or only inside a selection
        ''' that is not collapsed, and selects what it finds.
        ''' </summary>
        Public Function Execute() As Boolean
            Dim lcStory As String = _Selection.StoryText
            Dim lnEnd As Integer = If(_Selection.Start = _Selection.End, lcStory.Length, _Selection.End)
            Dim lnPos As Integer = lcStory.IndexOf(Text, _Selection.Start, lnEnd - _Selection.Start, If(MatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase))
            If lnPos < 0 Then Return False
            _Selection.SetRange(lnPos, lnPos + Text.Length)
            Return True
        End Function
    End Class

    Public Class Range
        Public ReadOnly Property [End] As Integer

        Friend Sub New(tnEnd As Integer)
            [End] = tnEnd
        End Sub
    End Class

    Public Class Rows
        Private ReadOnly _Rows As List(Of Row)

        Friend Sub New(toRows As IEnumerable(Of Row))
            _Rows = toRows.ToList
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Integer) As Row
            Get
                Return _Rows(Index - 1)
            End Get
        End Property
    End Class

    Public Class Table
        Private ReadOnly _Selection As Selection
        Private ReadOnly _TableId As Object

        Friend Sub New(toSelection As Selection, toTableId As Object)
            _Selection = toSelection
            _TableId = toTableId
        End Sub

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(From b In _Selection.Story Where b.TableId Is _TableId Select New Row(_Selection, b))
            End Get
        End Property
    End Class

    Public Class Row
        Private ReadOnly _Selection As Selection
        Private ReadOnly _Block As Block

        Friend Sub New(toSelection As Selection, toBlock As Block)
            _Selection = toSelection
            _Block = toBlock
        End Sub

        ''' <summary>
        ''' The row's place in its table, from 1.
        ''' </summary>
        Public ReadOnly Property Index As Integer
            Get
                Return _Selection.Story.Where(Function(b) b.TableId Is _Block.TableId).ToList.IndexOf(_Block) + 1
            End Get
        End Property

        ''' <summary>
        ''' Selects the row with its row mark, so that even an emptied row is not collapsed.
        ''' </summary>
        Public Sub [Select]()
            Dim lnOffset As Integer = _Selection.OffsetOf(_Block)
            _Selection.SetRange(lnOffset, lnOffset + _Block.Text.Length + 1)
        End Sub
    End Class
End Namespace
