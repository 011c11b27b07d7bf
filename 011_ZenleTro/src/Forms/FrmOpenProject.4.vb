Imports ZenleTro.Classes
Imports ZenleTro.Lib
Imports ZenleTro.Lib.OEDictionaries
Imports ZenleTro.Ax

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class FrmOpenProject
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; on the finalizer path they
        ' may already be finalized. The container stays Nothing when no component on the form
        ' needs one.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are still released when
        ' the container is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class
End Namespace
