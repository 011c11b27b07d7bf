' Defines data items whose after-analysis checks decide when results need redoing: one follows
' page edits since the last analysis, one follows the page opening or closing, and an abstract
' base follows a database time for a test input.
Imports GLTools
Imports GLTools.Extensions
Imports HtmlAgilityPack
Imports zenleTro
Imports zenleTro.DB
Imports zenleTro.FileManager
Imports zenleTro.WorkSpace.PageOE


Namespace DataItems

  <Serializable> Friend Class DIPageUpdateInfo
    Inherits DataItemBase
    Public Const cID As String = "PageUpd"

    Public Overrides Function UniqueID() As String
      Return cID
    End Function

    ''' <summary>
    ''' Set automatically whenever a page is linked.
    ''' </summary>
    Protected Overrides Function IsSetAuto() As Boolean
      Return (LinkedOEPage IsNot Nothing)
    End Function

    ''' <summary>
    ''' Expects a linked page and reports that page's own modified-since-analysis flag.
    ''' </summary>
    Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
      Dim page As OEPage = LinkedOEPage
      Return page.ModifiedSinceLastAnalysis()
    End Function

  End Class



  <Serializable> Friend Class DITrigger_PageOpen
    Inherits DataItemBase
    Public Const cID As String = "TriggerPageOpen"
    Private _LastIsOpen As Boolean

    Public Overrides Function UniqueID() As String
      Return cID
    End Function

    ''' <summary>
    ''' Triggers if the page is open or has just been closed.
    ''' </summary>
    Public ReadOnly Property IsPageOpen As Object
      Get
        Return _LastIsOpen
      End Get
    End Property

    Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
      'First, verifying if page is still open.
      Dim page As OEPage = LinkedOEPage
      Dim proj As OEProject = page.Project
      Dim newMod As Boolean
      Dim isOpen As Boolean = proj.IsPageOpen(page)
      ' Opening and closing both count as a change; _LastIsOpen starts False, so the first check
      ' on an open page reports modified.
      newMod = (isOpen <> _LastIsOpen)
      _LastIsOpen = isOpen
      Return newMod
    End Function

  End Class

  <Serializable> Friend MustInherit Class DITrigger_TInput_Base
    Inherits DataItemBase
    Public Const cID As String = "TITrigger_Base"

    Friend MustOverride Function GetTInputSerial() As String

    Friend Overrides Function IsPageSpecific() As Boolean
      Return False
    End Function

    Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
      Dim tin As Long = zenleTro.PririRio.TInputBase.GetTimeInDB(GetTInputSerial, Manager.SqlCommand)
      ' Not tied to a page; reports modified when the stored time for the subclass's serial is 1
      ' or less.
      Dim newMod As Boolean = tin <= 1L
      Return newMod
    End Function
  End Class

End Namespace
