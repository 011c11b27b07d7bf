' Left out of the build: the FrmMain.2.vb copies of the nested classes DockManagerState and
' DockPanelState. FrmMain.5.vb holds the copies that build.
Namespace Forms
Partial Class FrmMain

    ''' <summary>
    ''' That is the state of the dock manager when calling DockManager.BeginUpdate()
    ''' </summary>
    ''' <remarks></remarks>
    Private Class DockManagerState
        Public DockPanel As New Dictionary(Of String, DockPanelState)
    End Class

    ''' <summary>
    ''' That is the state of each Dock Panel when calling the DockPanel.BeginUpdate()
    ''' </summary>
    ''' <remarks></remarks>
    Private Class DockPanelState
        Property Dock As DockingStyle
        Property Size As Drawing.Size
        Property FloatLocation As Drawing.Point
        Property FloatSize As Drawing.Size
        Property OriginalSize As Drawing.Size
        Property Bounds As Rectangle
    End Class

End Class
End Namespace
