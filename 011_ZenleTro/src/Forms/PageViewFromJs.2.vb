' Turns calls on its public methods into clicks on the main form's project home buttons for
' opening, creating and importing projects. Each public method marshals to the form's thread with
' Invoke, and its private counterpart performs the button click. Any exception from the click is
' reported through TrapError instead of propagating.
Imports ZenleTro.Forms.Main

Namespace Forms
    Friend NotInheritable Class PageViewFromJs
        Private _FrmMain As FrmMain
        Sub New(ByVal FrmMain As FrmMain)
            _FrmMain = FrmMain
        End Sub

        ''' <summary>
        ''' Shows the exception under the label "PageViewFromJs" with empty context. It does not
        ''' rethrow.
        ''' </summary>
        Public Sub TrapError(ByVal Ex As Exception)
            OEBug.Show(Ex, "PageViewFromJs", "")
        End Sub

        Public Sub OpenProject()
            ' Invoke runs _OpenProject on the form's thread and waits for it. No arguments are
            ' passed.
            _FrmMain.Invoke(New Action(AddressOf _OpenProject), Nothing)
        End Sub
        Private Sub _OpenProject()
            Try
                _FrmMain.BBIProjectHomeOpen.PerformClick()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub
        Public Sub NewProject()
            _FrmMain.Invoke(New Action(AddressOf _NewProject), Nothing)
        End Sub
        Private Sub _NewProject()
            Try
                _FrmMain.BBIProjectHomeNew.PerformClick()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub
        Public Sub ImportProject()
            _FrmMain.Invoke(New Action(AddressOf _ImportProject), Nothing)
        End Sub
        Private Sub _ImportProject()
            Try
                _FrmMain.BBIProjectHomeImport.PerformClick()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub
    End Class
End Namespace
