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
        ' Called by ElementEditor (001): a file of any other kind, and the element template's editor language.
        Other
        XML
    End Enum

    ''' <summary>
    ''' Where a script block is written in the page.
    ''' </summary>
    Public Enum EnuScriptPosition
        ''' <summary>
        ''' A generic element's block written as a file rather than inline (GElement tests Position -1).
        ''' </summary>
        None = -1
        StartDocument
        Header
        Head
        StartBody
        EndBody
        ' The positions a generic element's code block may take (ElementGeneric.GScriptBlock.GetPositionNames).
        Startup
        Body
        JSCode
        ViewBase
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
        ' Offered to generic elements (ElementGeneric.FrmSharedScripts).
        servicesBooleanV1001
        actionBooleanV100
        servicesV100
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
