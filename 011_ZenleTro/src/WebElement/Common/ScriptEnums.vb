Namespace WebElement.Common

    ''' <summary>
    ''' Language of a script block or script file.
    ''' </summary>
    Public Enum EnuScriptType
        None
        Javascript
        Css
        Html
        HtmlLocked
        PageHtml
        Php
        Page
        custom
        links
        styles
    End Enum

    ''' <summary>
    ''' Where a script block is written in the page.
    ''' </summary>
    Public Enum EnuScriptPosition
        None
        StartDocument
        Header
        Head
        StartBody
        EndBody
    End Enum

    ''' <summary>
    ''' Script libraries shared by several elements; ScriptManager.AddSharedScriptFile adds their files once per page.
    ''' </summary>
    Public Enum EnuSharedScript
        jQueryForm
        jQuerySimplemodal
        jQueryUICore
        jQueryUIEffects
        jQueryUIAccordion
        ZenleTroUI
        openTip
        GoogleRecaptcha
    End Enum

    ''' <summary>
    ''' Order weight of a script block added to the ScriptManager; None keeps the order of addition.
    ''' </summary>
    Public Enum EnuScriptWeight
        None
    End Enum

    ''' <summary>
    ''' An object whose style children report their changes to it.
    ''' </summary>
    Public Interface IUpdated
        Property IsUpdated As Boolean
    End Interface

End Namespace
