Imports System.IO
Imports System.Text

''' <summary>
''' File dialogs and list helpers that frmMain shares between its menus and the check.
''' </summary>
Public Class clsCommon

    ''' <summary>
    ''' Asks for a file with an open dialog and returns its whole text, or "" when the user cancels.
    ''' dir is where the dialog starts; after a choice it holds the chosen file's folder.
    ''' </summary>
    Public Function textFileRead(ByVal title As String, ByVal filter As String, ByRef dir As String) As String
        Dim dlg As New OpenFileDialog
        dlg.Title = title
        dlg.Filter = filter & "|" & filter
        dlg.InitialDirectory = dir
        If dlg.ShowDialog() <> DialogResult.OK Then Return ""

        dir = Path.GetDirectoryName(dlg.FileName)
        Return File.ReadAllText(dlg.FileName, Encoding.Default)
    End Function

    ''' <summary>
    ''' Asks for a file name with a save dialog and writes text to it in the encoding textFileRead reads.
    ''' A cancel writes nothing; after a save dir holds the file's folder.
    ''' </summary>
    Public Sub txtFileSave(ByVal text As String, ByVal title As String, ByVal filter As String, ByRef dir As String)
        Dim dlg As New SaveFileDialog
        dlg.Title = title
        dlg.Filter = filter & "|" & filter
        dlg.InitialDirectory = dir
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub

        dir = Path.GetDirectoryName(dlg.FileName)
        File.WriteAllBytes(dlg.FileName, Encoding.Default.GetBytes(text))
    End Sub

    ''' <summary>
    ''' Lets the form handle waiting events, such as a click on BtnCancel during the check.
    ''' </summary>
    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the index of the item equal to value, or -1 when the list has none.
    ''' </summary>
    Public Function SeekListbox(ByVal lst As ListBox, ByVal value As String) As Integer
        Return lst.Items.IndexOf(value)
    End Function

End Class
