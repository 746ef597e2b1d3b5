' Lets the user pick an XML file and a Word template through two file dialogs, whose FileOk
' handlers copy the chosen paths into text boxes. The process button reads those text boxes,
' checks each path, and passes both to an XML2Word converter.
Imports System.IO

Public Class frmLAVS2Word

    Private Sub OpenFileDialog_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog.FileOk
        ' FileOk fires only on confirmation, so cancelling keeps the previous path.
        txtXMLFile.Text = OpenFileDialog.FileName
    End Sub

    Private Sub cmdXMLFile_Click(sender As Object, e As EventArgs) Handles cmdXMLFile.Click
        OpenFileDialog.ShowDialog()
    End Sub

    Private Sub cmdOpenSjabloon_Click(sender As Object, e As EventArgs) Handles cmdOpenSjabloon.Click
        OpenSjabloon.ShowDialog()

    End Sub

    Private Sub OpenSjabloon_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenSjabloon.FileOk
        txtSjabloon.Text = OpenSjabloon.FileName
    End Sub

    Private Sub btnVerwerk_Click(sender As Object, e As EventArgs) Handles btnVerwerk.Click
        ' declaraties
        Dim sXMLFile As String = ""
        Dim sSjabloon As String = ""
        ' verwerk XML-naar-Word
        ' haal gegevens op 
        ' controleer bestand
        sXMLFile = txtXMLFile.Text
        ' ToUpper makes the extension test case-insensitive: "data.xml" passes, "data.xml.bak"
        ' fails.
        If String.IsNullOrEmpty(sXMLFile) OrElse Not File.Exists(sXMLFile) OrElse Path.GetExtension(sXMLFile).ToUpper <> ".XML" Then
            MsgBox("Er is geen geldig XML-bestand opgegeven", vbExclamation, "LAVS gegevens in Word-sjabloon verwerken")
            Exit Sub
        End If
        ' haal sjabloon op
        sSjabloon = ""
        sSjabloon = txtSjabloon.Text
        ' And binds tighter than OrElse, so the path is rejected only when the extension is
        ' neither .DOTX nor .DOT.
        If String.IsNullOrEmpty(sSjabloon) OrElse Not File.Exists(sSjabloon) OrElse Path.GetExtension(sSjabloon).ToUpper <> ".DOTX" And Path.GetExtension(sSjabloon).ToUpper <> ".DOT" Then
            MsgBox("Er is geen geldig Word-sjabloon opgegeven", vbExclamation, "LAVS gegevens in Word-sjabloon verwerken")
            Exit Sub
        End If

        ' verwerk Word # XML
        Dim oConverter As XML2Word
        oConverter = New XML2Word
        ' Only a False result is reported; success shows no message.
        If oConverter.ConvertXML2Word(sXMLFile, sSjabloon) Then
        Else
            MsgBox("Er is een fout opgetreden, het document kon niet worden gemaakt", vbOKOnly Or vbExclamation, "LAVS gegevens in Word-sjabloon verwerken")

        End If
    End Sub


End Class
