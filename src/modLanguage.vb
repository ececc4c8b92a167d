Imports System.Globalization
Imports System.IO

Module modLanguage

    Private mLanguage As String = Nothing
    Private mTexts As New Dictionary(Of String, String)

    ''' <summary>
    ''' Returns text in the user's language, from Languages\xx.txt beside the program, where xx is the
    ''' UI culture's two-letter name and each line reads "English text=translation". The file is read
    ''' once per language; with no file, or no line for the text, the text comes back as it is.
    ''' </summary>
    Public Function GetText(ByVal text As String) As String
        Dim lang As String = CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
        If lang <> mLanguage Then
            mLanguage = lang
            mTexts.Clear()
            Dim file As String = Path.Combine(My.Application.Info.DirectoryPath, "Languages", lang & ".txt")
            If IO.File.Exists(file) Then
                For Each line As String In IO.File.ReadAllLines(file)
                    Dim i As Integer = line.IndexOf("=")
                    If i > 0 Then mTexts(line.Substring(0, i)) = line.Substring(i + 1)
                Next
            End If
        End If
        If text IsNot Nothing AndAlso mTexts.ContainsKey(text) Then Return mTexts(text)
        Return text
    End Function

    ''' <summary>
    ''' Translates the form's caption and the texts of its controls, menu items and status strip items.
    ''' </summary>
    Public Sub DoForm(ByVal frm As Form)
        On Error Resume Next
        frm.Text = GetText(frm.Text)
        DoControls(frm.Controls)
    End Sub

    Private Sub DoControls(ByVal controls As Control.ControlCollection)
        For Each ctl As Control In controls
            ctl.Text = GetText(ctl.Text)
            If TypeOf ctl Is ToolStrip Then DoItems(CType(ctl, ToolStrip).Items)
            DoControls(ctl.Controls)
        Next
    End Sub

    Private Sub DoItems(ByVal items As ToolStripItemCollection)
        For Each item As ToolStripItem In items
            item.Text = GetText(item.Text)
            If TypeOf item Is ToolStripDropDownItem Then DoItems(CType(item, ToolStripDropDownItem).DropDownItems)
        Next
    End Sub

    Public Sub ShowHelp()
        MessageBox.Show(GetText("Enter, a double-click on a station or NumPad5: listen") & vbCrLf & _
                        GetText("NumPad0 or Escape: stop") & vbCrLf & _
                        GetText("NumPad8 and NumPad2: volume up and down") & vbCrLf & _
                        GetText("Ctrl+O: open an address") & vbCrLf & _
                        GetText("F1: this help"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Module
