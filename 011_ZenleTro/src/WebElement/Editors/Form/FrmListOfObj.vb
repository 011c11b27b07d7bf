' Dialog hosting a list editor control that receives the element and starting object at
' construction. On closing, it blocks the close while data loads, or asks whether to keep unsaved
' changes and sets DialogResult.
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.Modules
Imports ZenleTro.Modules.ModMsgBox

Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmListOfObj

    ''' <summary>
    ''' The FormName title set here is overwritten on Load by the editor configuration's form name.
    ''' </summary>
    Sub New(ByVal FormName As String, ByVal Element As ElementBase, ByVal StartObj As Object)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.Text = FormName
        CtlEditListOf.Element = Element
        CtlEditListOf.StartObj = StartObj
    End Sub

    Private Sub FrmListOfObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iResponse As ModMsgBox.MsgBoxReturn

        ' Cancelling keeps the form open while the control is locked for data loading.
        If CtlEditListOf.IsLockForDataLoad Then
            e.Cancel = True
        ElseIf CtlEditListOf.IsUpdated Then
            ' Yes yields OK; No, or no updates, yields Cancel.
            iResponse = OEMsgBox(My.Resources.Text.MsgBox._0164, MsgBoxType.Question_YesNo, "")
            If iResponse = ModMsgBox.MsgBoxReturn.Yes Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub FrmListOfObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = CtlEditListOf.GetEditConfig.FormName
    End Sub
End Class
End Namespace
