' Stand-in for Microsoft Word, which cannot run here: the Application that CreateObject("Word.Application")
' makes. It fills a template's text in memory and shows the finished document on standard output.
Namespace Microsoft.Office.Interop.Word

    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekCurrentPageHeader = 9
    End Enum

    Public Enum WdUnits
        wdStory = 6
    End Enum

    <Global.System.Runtime.InteropServices.ProgId("Word.Application")>
    Public Class Application
        Private _Visible As Boolean
        Friend Document As Document

        Public Property ScreenUpdating As Boolean
        Public ReadOnly Property Documents As New Documents(Me)
        Public ReadOnly Property ActiveWindow As New Window(Me)
        Public ReadOnly Property Selection As New Selection()

        ''' <summary>
        ''' Showing the document writes its page header and body, a line for each paragraph and
        ''' table row.
        ''' </summary>
        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
                If value AndAlso Document IsNot Nothing Then
                    For Each loBlock In Document.Header.Concat(Document.Body)
                        Console.WriteLine(loBlock.Text)
                    Next
                End If
            End Set
        End Property

        Public Sub Quit(Optional SaveChanges As Object = Nothing)
            Document = Nothing
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly _Application As Application

        Friend Sub New(toApplication As Application)
            _Application = toApplication
        End Sub

        Public Function Add(Optional Template As Object = Nothing) As Document
            _Application.Document = New Document(CStr(Template))
            _Application.Selection.Story = _Application.Document.Body
            _Application.Selection.SetRange(0, 0)
            Return _Application.Document
        End Function
    End Class

    Public Class Window
        Public ReadOnly Property ActivePane As Pane

        Friend Sub New(toApplication As Application)
            ActivePane = New Pane(toApplication)
        End Sub
    End Class

    Public Class Pane
        Public ReadOnly Property View As View

        Friend Sub New(toApplication As Application)
            View = New View(toApplication)
        End Sub
    End Class

    Public Class View
        Private ReadOnly _Application As Application
        Private _SeekView As WdSeekView

        Friend Sub New(toApplication As Application)
            _Application = toApplication
        End Sub

        ''' <summary>
        ''' Moves the selection to the start of the body or of the page header.
        ''' </summary>
        Public Property SeekView As WdSeekView
            Get
                Return _SeekView
            End Get
            Set(value As WdSeekView)
                _SeekView = value
                With _Application
                    .Selection.Story = If(value = WdSeekView.wdSeekCurrentPageHeader, .Document.Header, .Document.Body)
                    .Selection.SetRange(0, 0)
                End With
            End Set
        End Property
    End Class
End Namespace
