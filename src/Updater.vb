Imports System.Xml

Module Updater

    ''' <summary>
    ''' Reads the update feed, &lt;updates&gt;&lt;version/&gt;&lt;url/&gt;&lt;/updates&gt;, and when its version is newer
    ''' than this one offers to open the download page. Errors go to the caller.
    ''' </summary>
    Public Sub CheckForUpdates(ByVal url As String)
        Dim doc As New XmlDocument()
        doc.Load(url)
        Dim version As String = doc.SelectSingleNode("/updates/version").InnerText
        If New Version(version) > New Version(Application.ProductVersion) Then
            If MessageBox.Show(GetText("A new version is available") & ": " & version & vbCrLf & GetText("Open the download page?"), _
                               Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Process.Start(doc.SelectSingleNode("/updates/url").InnerText)
            End If
        End If
    End Sub
End Module
