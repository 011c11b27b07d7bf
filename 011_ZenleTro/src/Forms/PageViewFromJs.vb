' Gives script code entry points that start the project home commands (open, new, import) by
' clicking the matching buttons on the main form. Each public method queues its private
' counterpart with BeginInvoke and returns without waiting, so the click later runs on the UI
' thread. Exceptions raised by a click are caught there and passed to TrapError.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors

Namespace Forms

#Region "WebView Manager"

    ''' <summary>
    ''' Javascript function
    ''' </summary>
    Friend NotInheritable Class PageViewFromJs
        ''' <summary>
        ''' Reports the exception through OEBug.Show, tagged with this class name.
        ''' </summary>
        Public Sub TrapError(ByVal ex As Exception)
            OEBug.Show(ex, "PageViewFromJs", "")
        End Sub

#Region "Project"

        Public Sub OpenProject()
            ' Processes pending window messages before the command is queued.
            Application.DoEvents()
            ' BeginInvoke returns at once, so an exception thrown by the click does not reach the
            ' script caller; _OpenProject catches it itself.
            BaseForm.CurrentFrmMain.BeginInvoke(New Action(AddressOf _OpenProject), Nothing)
        End Sub

        Private Sub _OpenProject()
            Try
                BaseForm.CurrentFrmMain.BBIProjectHomeOpen.PerformClick()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Nouveau Projet
        ''' </summary>
        Public Sub NewProject()
            Application.DoEvents()
            BaseForm.CurrentFrmMain.BeginInvoke(New Action(AddressOf _NewProject), Nothing)
        End Sub

        Private Sub _NewProject()
            Try
                ' PerformClick runs the button's own handler, so script calls and user clicks
                ' follow the same path.
                BaseForm.CurrentFrmMain.BBIProjectHomeNew.PerformClick()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Importer un projet
        ''' </summary>
        Public Sub ImportProject()
            Application.DoEvents()
            BaseForm.CurrentFrmMain.BeginInvoke(New Action(AddressOf _ImportProject), Nothing)
        End Sub

        Private Sub _ImportProject()
            Try
                BaseForm.CurrentFrmMain.BBIProjectHomeImport.PerformClick()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

#End Region

    End Class

#End Region

End Namespace
