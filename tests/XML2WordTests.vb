Imports System.IO
Imports Xunit

Public Class XML2WordTests

    Private Shared ReadOnly Export As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "export.xml")
    Private Shared ReadOnly Sjabloon As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "sjabloon.dotx")

    <Fact>
    Public Sub Verwerk()
        Dim loOut As New StringWriter
        Dim loStdOut = Console.Out
        Console.SetOut(loOut)
        Try
            Assert.True(New XML2Word().ConvertXML2Word(Export, Sjabloon))
        Finally
            Console.SetOut(loStdOut)
        End Try
        File.WriteAllText("/tmp/doc.txt", loOut.ToString)
    End Sub
End Class
