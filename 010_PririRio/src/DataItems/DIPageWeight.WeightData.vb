Imports zenleTro.WebElement

Namespace DataItems

  Partial Friend Class DIPageWeight

    Partial Friend Class WeightData

      ''' <summary>
      ''' A resource of the page (URL relative to the page): its file is looked up in the project,
      ''' and its sizes (plain and gzipped) come from the manager's file cache; an image's width and
      ''' height are read from the file.
      ''' </summary>
      Friend Sub New(ByVal parent As DIPageWeight, ByVal relURL As String, ByVal fileType As EnuFileType, ByVal l As LinksManager.Link)
        RelativeURL = relURL
        Type = fileType
        Elements = New List(Of String)
        Optimized = -1
        If l IsNot Nothing AndAlso Not String.IsNullOrEmpty(l.ID) Then Elements.Add(l.ID)
        If GLTools.URLIsAbsolute(relURL) Then Return
        Dim page As OEPage = parent.LinkedOEPage
        If page Is Nothing Then Return
        AbsPath = page.FullPathFromRelPath(relURL)
        FileInfoCached.FileAnalyse_Apply_Cache(Me, parent, fileType)
        If fileType = EnuFileType.Image AndAlso Not FileMissing Then
          Try
            Using fs As New IO.FileStream(GLTools.SafePath(AbsPath), IO.FileMode.Open, IO.FileAccess.Read)
              Using img As Drawing.Image = Drawing.Image.FromStream(fs, False, False)
                Dims = img.Size
              End Using
            End Using
          Catch ex As Exception
            ' Not a picture GDI+ reads (e.g. an .ico): no dimensions.
          End Try
        End If
      End Sub

    End Class

  End Class

End Namespace
