' Configures DevExpress property grids with type-based default editors and caption trimming, keeps
' the script blocks and script file references a page will render, holds named templates, and
' converts strings to and from a one-char-per-byte UTF-8 form. ScriptManager sorts blocks by
' position, type and a "weight|keyName" key, and MoveUpBlock and MoveDownBlock do not reorder that
' list directly: they write weights into Page.UsersScriptsOrder, which AddScriptBlock reads the
' next time a block with that key name is added. Merge replays another manager's files and blocks
' through AddScriptFile and AddScriptBlock, so the same duplicate and version rules apply. Most
' collections are created lazily by their property getters.
Imports zenleTro.Common
Imports zenleTro.WebElement

Namespace WebElement.Common

    ''' <summary>
    ''' Configuration du PropertyGrid à incorporée dans toute les classes WE du Framework
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class PropertyGridConf

        ''' <summary>
        ''' Runs its setup only while the grid has no default editors, so a second call on the same
        ''' grid neither re-registers editors nor attaches both event handlers a second time.
        ''' </summary>
        Friend Shared Sub SetConf(propertyGrid As DevExpress.XtraVerticalGrid.PropertyGridControl)
            With propertyGrid
                If .DefaultEditors.Count <= 0 Then

                    ' Numeric text editor
                    Dim numeric = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
                    ' The numeric mask with format "D" limits input to whole numbers for Integer
                    ' properties.
                    numeric.Mask.EditMask = "D"
                    numeric.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
                    .DefaultEditors.Add(GetType(Integer), numeric)

                    ' Numeric nullable text editor
                    Dim numericNullable = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
                    numericNullable.Mask.EditMask = "D"
                    numericNullable.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
                    ' Unlike the plain Integer editor, this one lets the user clear the cell so an
                    ' Integer? property can receive Nothing.
                    numericNullable.AllowNullInput = DevExpress.Utils.DefaultBoolean.True
                    .DefaultEditors.Add(GetType(Integer?), numericNullable)

                    ' Image editor
                    Dim editorImg = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
                    .DefaultEditors.Add(GetType(Image), editorImg)

                    ' Boolean nullable editor
                    Dim editorBoolean = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
                    .DefaultEditors.Add(GetType(Boolean), editorBoolean)
                    ' One check editor instance serves both Boolean and Boolean? rows.
                    .DefaultEditors.Add(GetType(Boolean?), editorBoolean)

                    ' ScrollReveal
                    Dim edtScrollReveal = New RepositoryItemScrollReveal()
                    ' Properties of the ScrollReveal data type get the private button editor
                    ' defined below.
                    .DefaultEditors.Add(GetType(DataType.ScrollReveal), edtScrollReveal)

                    ' Nullable Color Editor
                    Dim nullableColor = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
                    .DefaultEditors.Add(GetType(Color), nullableColor)
                    ' One color editor instance serves both Color and Color? rows.
                    .DefaultEditors.Add(GetType(Color?), nullableColor)

                    ' Both handlers are attached inside the guard, so each grid gets them once, on
                    ' its first configuration.
                    AddHandler .CustomDrawRowHeaderCell, AddressOf PropertyGrid_CustomDrawRowHeaderCell
                    AddHandler .CustomRecordCellEditForEditing, AddressOf PropertyGrid_DataSourceChanged
                End If
            End With
        End Sub

        ''' <summary>
        ''' Wired to CustomRecordCellEditForEditing, not to a data source event. It reads the
        ''' attributes of the property shown in the edited row, and when one is a MemoEditor it
        ''' swaps in a new multi-line memo editor for that edit. Rows without that attribute keep
        ''' the editor chosen from DefaultEditors.
        ''' </summary>
        Private Shared Sub PropertyGrid_DataSourceChanged(sender As Object, e As DevExpress.XtraVerticalGrid.Events.GetCustomRowCellEditEventArgs)
            Dim propertyGrid = CType(sender, DevExpress.XtraVerticalGrid.PropertyGridControl)
            Dim propertyDescriptor = propertyGrid.GetPropertyDescriptor(e.Row)
            For Each att As Attribute In propertyDescriptor.Attributes
                If TypeOf att Is Common.Attributes.MemoEditor Then
                    ' Create a repository item with multi-line editor settings and assign the editor to the Notes row.
                    Dim riMemoEx = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
                    ' Assign the editor to a row 
                    e.RepositoryItem = riMemoEx
                End If
            Next
        End Sub

        ''' <summary>
        ''' Hides an ordering prefix in row captions: for "02| Width", IndexOf gives 2, the start
        ''' moves to 3, and the remaining " Width" is trimmed to "Width". A "|" in first position
        ''' gives index 0 and leaves the caption unchanged.
        ''' </summary>
        Private Shared Sub PropertyGrid_CustomDrawRowHeaderCell(sender As Object, e As DevExpress.XtraVerticalGrid.Events.CustomDrawRowHeaderCellEventArgs)
            Dim index = e.Caption.IndexOf("|")
            If index > 0 Then
                index += 1
                e.Caption = e.Caption.Substring(index, e.Caption.Length - index).Trim()
            End If
        End Sub

        ''' <summary>
        ''' Button editor for ScrollReveal values that puts two Close-style buttons in front of the
        ''' default buttons.
        ''' </summary>
        Private Class RepositoryItemScrollReveal
            Inherits DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit

            Public Overrides Sub CreateDefaultButton()
                Me.Buttons.Add(New DevExpress.XtraEditors.Controls.EditorButton("ButtonEdit1", DevExpress.XtraEditors.Controls.ButtonPredefines.Close))
                Me.Buttons.Add(New DevExpress.XtraEditors.Controls.EditorButton("ButtonEdit2", DevExpress.XtraEditors.Controls.ButtonPredefines.Close))
                ' The base call comes after the two Adds, so the default buttons are appended
                ' after them.
                MyBase.CreateDefaultButton()
            End Sub

        End Class

    End Class

    ''' <summary>
    ''' Bloc de script pour gérer et stocker la structure des scripts
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class ScriptBlock
        ''' <summary>
        ''' Plain-text script that the Code getter moves into a LocalizableString on first access,
        ''' then clears.
        ''' </summary>
        Private _Script As String

        ''' <summary>
        ''' Nom clé du script
        ''' </summary>
        Private _KeyName As String

        Private _Type As EnuScriptType

        ''' <summary>
        ''' Only the three-argument constructor sets a position. AddScriptBlock uses Position as a
        ''' dictionary key, so a block built with another constructor needs a Position value before
        ''' it is added.
        ''' </summary>
        Private _Position As Nullable(Of EnuScriptPosition) = Nothing

        Private _UsersOrder As Boolean

        Private _Edit As Boolean

        ''' <summary>
        ''' Code du script
        ''' </summary>
        Private _Code As DataType.LocalizableString

        ''' <summary>
        ''' Excluded from serialization, so after deserialization Element is Nothing until assigned
        ''' again, as AddScriptBlock does.
        ''' </summary>
        <NonSerialized> _
        Private _Element As Elements.ElementBase

        Public Sub New(keyName As String, type As EnuScriptType, position As EnuScriptPosition)
            _KeyName = keyName
            _Type = type
            _Position = position
        End Sub

        Public Sub New(keyName As String, type As EnuScriptType)
            _KeyName = keyName
            _Type = type
        End Sub

        Public Sub New(keyName As String)
            _KeyName = keyName
        End Sub

        ''' <summary>
        ''' Nom clé du script
        ''' </summary>
        Public Property KeyName As String
            Get
                Return _KeyName
            End Get
            Set(value As String)
                _KeyName = value
            End Set
        End Property

        Public Property Position As Nullable(Of EnuScriptPosition)
            Get
                Return _Position
            End Get
            Set(value As Nullable(Of EnuScriptPosition))
                _Position = value
            End Set
        End Property

        ''' <summary>
        ''' Code du script
        ''' </summary>
        Public Property Code As DataType.LocalizableString
            Get
                ' Created on first read; any pending _Script text is stored with SetValue and
                ' _Script is cleared so it is moved only once. Reading after setting Nothing
                ' yields a new empty value, never Nothing.
                If _Code Is Nothing Then
                    _Code = New DataType.LocalizableString
                    If _Script IsNot Nothing Then
                        _Code.SetValue(_Script, Nothing)
                        _Script = Nothing
                    End If
                End If
                Return _Code
            End Get
            Set(value As DataType.LocalizableString)
                _Code = value
            End Set
        End Property

        Public Property [Edit] As Boolean
            Get
                Return _Edit
            End Get
            Set(value As Boolean)
                _Edit = value
            End Set
        End Property

        Public Property Type As EnuScriptType
            Get
                Return _Type
            End Get
            Set(value As EnuScriptType)
                _Type = value
            End Set
        End Property

        ''' <summary>
        ''' Si True, le script doit être traité dans l'ordre d'affectation des scripts.
        ''' </summary>
        Public Property UsersOrder As Boolean
            Get
                ' MoveUpBlock and MoveDownBlock check this flag on the neighbouring block to
                ' decide between swapping weights and placing the moved block one step past its
                ' neighbour.
                Return _UsersOrder
            End Get
            Set(value As Boolean)
                _UsersOrder = value
            End Set
        End Property

        ''' <summary>
        ''' Set by AddScriptBlock to the weight it resolved; the same number forms the prefix of the
        ''' block's sort key.
        ''' </summary>
        Friend Property Weight As Integer

        Public Property Element As Elements.ElementBase
            Get
                Return _Element
            End Get
            Set(value As Elements.ElementBase)
                _Element = value
            End Set
        End Property

        Public Property Disabled As Boolean

        Public Property RenderEditor As Boolean

        Private _Collapse As DataType.LocalizableString

        Public Property Collapse As DataType.LocalizableString
            Get
                ' Created empty on first read, so callers never get Nothing.
                If _Collapse Is Nothing Then
                    _Collapse = New DataType.LocalizableString
                End If
                Return _Collapse
            End Get
            Set(value As DataType.LocalizableString)
                _Collapse = value
            End Set
        End Property

        ''' <summary>
        ''' A disabled block gets the "off" variant of its icon. Html, HtmlLocked and PageHtml share
        ''' the html icon, and any type not listed returns Nothing.
        ''' </summary>
        Public ReadOnly Property Icon As System.Drawing.Bitmap
            Get
                If Disabled Then
                    Select Case Type
                        Case EnuScriptType.Html, EnuScriptType.HtmlLocked, EnuScriptType.PageHtml
                            Return My.Resources.Image.Common.ico_htm_off
                        Case EnuScriptType.Javascript
                            Return My.Resources.Image.Common.ico_js_off
                        Case EnuScriptType.Css
                            Return My.Resources.Image.Common.ico_css_off
                        Case EnuScriptType.Php
                            Return My.Resources.Image.Common.ico_php_off
                        Case Else
                            Return Nothing
                    End Select
                Else
                    Select Case Type
                        Case EnuScriptType.Html, EnuScriptType.HtmlLocked, EnuScriptType.PageHtml
                            Return My.Resources.Image.Common.ico_htm
                        Case EnuScriptType.Javascript
                            Return My.Resources.Image.Common.ico_js
                        Case EnuScriptType.Css
                            Return My.Resources.Image.Common.ico_css
                        Case EnuScriptType.Php
                            Return My.Resources.Image.Common.ico_php
                        Case Else
                            Return Nothing
                    End Select
                End If
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Gestionnaire de script coté client.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class ScriptManager : Implements IDisposable

        '''<summary>
        ''' Fichier de script
        ''' </summary>
        ''' <remarks></remarks>
        Friend Class ScriptFile
            Public Sub New(scriptType As EnuScriptType, rootPath As String, fileVersion As Integer)
                _ScriptType = scriptType
                _RootPath = rootPath
                _FileVersion = fileVersion
            End Sub

            ''' <summary>
            ''' Type du fichier de script
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property ScriptType As EnuScriptType

            Public ReadOnly Property RootPath As String

            Public ReadOnly Property FileVersion As Integer
        End Class

        ''' <summary>
        ''' After disposal ScriptFiles is recreated empty on its next read, but ScriptBlocks returns
        ''' Nothing because its getter does not recreate the dictionary.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _ScriptFiles IsNot Nothing Then _ScriptFiles.Clear()
            If _ScriptBlocks IsNot Nothing Then _ScriptBlocks.Clear()
            _ScriptFiles = Nothing
            _ScriptBlocks = Nothing
        End Sub

        Public Sub New(page As Page)
            _Page = page
        End Sub

        Friend ReadOnly Property Page As Page
            Get
                Return _Page
            End Get
        End Property

        ''' <summary>
        ''' Liste des scripts. Liste hiérarchique par catégorie (position) , type et poid.
        ''' Objets triées par ordre d'affichage
        ''' </summary>
        Public ReadOnly Property ScriptBlocks As Dictionary(Of EnuScriptPosition, Dictionary(Of EnuScriptType, SortedDictionary(Of String, ScriptBlock)))
            Get
                ' Structure is position, then script type, then a SortedDictionary keyed by
                ' "weight|keyName". The keys are compared as strings, not numbers, so the order
                ' follows the text of the weight prefix.
                Return _ScriptBlocks
            End Get
        End Property

        ''' <summary>
        ''' Scripts top de la page
        ''' </summary>
        ''' <remarks></remarks>
        Private _ScriptBlocks As New Dictionary(Of EnuScriptPosition, Dictionary(Of EnuScriptType, SortedDictionary(Of String, ScriptBlock)))

        ''' <summary>
        ''' Liste des scripts cliens
        ''' </summary>
        ''' <remarks></remarks>
        Private _ScriptFiles As New Dictionary(Of String, ScriptFile)

        ''' <summary>
        ''' Liste des scripts cliens
        ''' </summary>
        ''' <remarks></remarks>
        Friend ReadOnly Property ScriptFiles As Dictionary(Of String, ScriptFile)
            Get
                ' Recreated empty on demand, including after Dispose has set it to Nothing.
                If _ScriptFiles Is Nothing Then _ScriptFiles = New Dictionary(Of String, ScriptFile)
                Return _ScriptFiles
            End Get
        End Property

        ''' <summary>
        ''' Page
        ''' </summary>
        ''' <remarks></remarks>
        Private _Page As Page


        Private _JSPreloadImages As List(Of String)
        Public ReadOnly Property JSPreloadImages As List(Of String)
            Get
                ' Created empty on first read.
                If _JSPreloadImages Is Nothing Then
                    _JSPreloadImages = New List(Of String)
                End If
                Return _JSPreloadImages
            End Get
        End Property

        ''' <summary>
        ''' Ajoute un script partagé
        ''' </summary>
        ''' <param name="sharedScript"></param>
        ''' <remarks></remarks>
        Friend Sub AddSharedScriptFile(sharedScript As EnuSharedScript)
            ' Maps each shared script to one or more paths with their type; openTip needs both a
            ' JavaScript and a CSS file. An enum value with no Case leaves the dictionary empty,
            ' so nothing is added.
            Dim dicoScript As Dictionary(Of String, EnuScriptType) = New Dictionary(Of String, EnuScriptType)

            Select Case sharedScript
                Case EnuSharedScript.jQueryForm
                    dicoScript.Add("WEFiles/Client/jQuery/Plugins/jquery.form.js", EnuScriptType.Javascript)
                Case EnuSharedScript.jQueryUICore
                    dicoScript.Add("WEFiles/Client/jQuery/Plugins/jquery.ui.core.js", EnuScriptType.Javascript)
                Case EnuSharedScript.jQueryUIEffects
                    dicoScript.Add("WEFiles/Client/jQuery/Plugins/jquery.ui.effects.js", EnuScriptType.Javascript)
                Case EnuSharedScript.openTip
                    dicoScript.Add("WEFiles/Client/opentip-jquery.min.js", EnuScriptType.Javascript)
                    dicoScript.Add("WEFiles/Css/opentip.css", EnuScriptType.Css)
                Case EnuSharedScript.GoogleRecaptcha
                    dicoScript.Add("https://www.google.com/recaptcha/api.js", EnuScriptType.Javascript)
            End Select

            For Each item In dicoScript
                ' Returns from the whole method at the first path already registered, so later
                ' paths of the same entry are not examined. New entries take version 0 and use the
                ' path as both key and root path.
                If ScriptFiles.ContainsKey(item.Key) Then Exit Sub
                ScriptFiles.Add(item.Key, New ScriptFile(fileVersion:=0, rootPath:=item.Key, scriptType:=item.Value))
            Next
        End Sub

        ''' <summary>
        ''' Ajoute ou met à jour un script de type script client.
        ''' </summary>
        ''' <param name="key">Nom clé du script pour vérifier ca présence</param>
        ''' <param name="rootPath">Path de base du script</param>
        ''' <param name="scriptType">Type de script ( voir énumération )</param>
        ''' <remarks></remarks>
        Friend Sub AddScriptFile(key As String, rootPath As String, scriptType As EnuScriptType, fileVersion As Integer, Optional debugPath As String = "")
            ' A known key with the same version is left as it is. A known key with a different
            ' version raises a critical message box and keeps the existing entry. A new key is
            ' added with its root path.
            If ScriptFiles.ContainsKey(key) Then
                If Not ScriptFiles(key).FileVersion.Equals(fileVersion) Then
                    Call Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0317, Modules.ModMsgBox.MsgBoxType.Critique, "")
                    Exit Sub
                End If
            Else
                ' In debug render mode, a non-empty debug path replaces the root path with a local
                ' file URL.
                If (Page.RenderDebugMode = True And Not String.IsNullOrEmpty(debugPath)) Then rootPath = "file:///" & debugPath
                ScriptFiles.Add(key, New ScriptFile(rootPath:=rootPath, scriptType:=scriptType, fileVersion:=fileVersion))
            End If
        End Sub

        ''' <summary>
        ''' Walks the sorted blocks of one position and type in key order, taking the first entry
        ''' after the one named. Both dictionary levels must already exist, or the indexers throw.
        ''' If the named block is last or absent, nothing changes.
        ''' </summary>
        Friend Sub MoveDownBlock(keyName As String, scriptPosition As EnuScriptPosition, scriptType As EnuScriptType)
            Dim scriptBlockNext As ScriptBlock = Nothing
            Dim scriptBlockCurrent As ScriptBlock = Nothing

            For Each kvp In ScriptBlocks(scriptPosition)(scriptType)
                If kvp.Value.KeyName.Equals(keyName) Then
                    scriptBlockCurrent = kvp.Value
                Else
                    If scriptBlockCurrent IsNot Nothing Then
                        scriptBlockNext = kvp.Value
                        Exit For
                    End If
                End If
            Next

            ' If the next block is user-ordered, the two swap weights, with current one above the
            ' next when they were equal (current 4, next 4 gives next 4 and current 5). Otherwise
            ' current goes one past the next (next 5 gives current 6). Only Page.UsersScriptsOrder
            ' is updated; the sorted keys change when blocks are added again.
            If Not (scriptBlockNext Is Nothing Or scriptBlockCurrent Is Nothing) Then
                Dim newWeight As Integer = scriptBlockNext.Weight
                If scriptBlockNext.UsersOrder Then
                    If newWeight = scriptBlockCurrent.Weight Then newWeight += 1
                    AddUsersScriptsOrder(scriptBlockNext.KeyName, scriptBlockCurrent.Weight)
                Else
                    newWeight += 1
                End If
                AddUsersScriptsOrder(scriptBlockCurrent.KeyName, newWeight)
            End If
        End Sub

        ''' <summary>
        ''' Mirror of MoveDownBlock: the previous block is the last entry met before the named one.
        ''' If the named block is first, there is no previous block and nothing changes.
        ''' </summary>
        Friend Sub MoveUpBlock(keyName As String, scriptPosition As EnuScriptPosition, scriptType As EnuScriptType)
            Dim scriptBlockPrevious As ScriptBlock = Nothing
            Dim scriptBlockCurrent As ScriptBlock = Nothing

            For Each kvp In ScriptBlocks(scriptPosition)(scriptType)
                If Not kvp.Value.KeyName.Equals(keyName) Then
                    scriptBlockPrevious = kvp.Value
                Else
                    scriptBlockCurrent = kvp.Value
                    Exit For
                End If
            Next

            ' If the previous block is user-ordered, the weights swap, with current one below when
            ' equal. Otherwise current takes the previous weight minus one (previous 2 gives 1),
            ' which can reach zero or below.
            If Not (scriptBlockPrevious Is Nothing Or scriptBlockCurrent Is Nothing) Then
                Dim newWeight As Integer = scriptBlockPrevious.Weight
                If scriptBlockPrevious.UsersOrder Then
                    If newWeight = scriptBlockCurrent.Weight Then newWeight -= 1
                    AddUsersScriptsOrder(scriptBlockPrevious.KeyName, scriptBlockCurrent.Weight)
                Else
                    newWeight -= 1
                End If
                AddUsersScriptsOrder(scriptBlockCurrent.KeyName, newWeight)
            End If
        End Sub

        ''' <summary>
        ''' Enregistre la nouvelle position d'un script definit de manière non natif; ajouté par l'utilisateur.
        ''' </summary>
        ''' <param name="keyName"></param>
        ''' <param name="weight"></param>
        ''' <remarks></remarks>
        Private Sub AddUsersScriptsOrder(keyName As String, weight As Integer)
            ' Inserts the key name or overwrites its weight, so the page keeps one weight per key
            ' name.
            If Page.UsersScriptsOrder.ContainsKey(keyName) Then
                Page.UsersScriptsOrder(keyName) = weight
            Else
                Page.UsersScriptsOrder.Add(keyName, weight)
            End If
        End Sub

        ''' <summary>
        ''' Ajoute un script Bloc sans versions.
        ''' </summary>
        ''' <param name="element"></param>
        ''' <param name="scriptBlock"></param>
        ''' <remarks></remarks>
        Friend Sub AddScriptBlock(element As Elements.ElementBase, scriptBlock As ScriptBlock, Optional weight As EnuScriptWeight = EnuScriptWeight.None)
            ' The starting weight is the enum's numeric value, converted to text.
            Dim strWeigth As String = Convert.ToInt32(weight)

            ' Initialise les index 
            If Not ScriptBlocks.ContainsKey(scriptBlock.Position) Then ScriptBlocks.Add(scriptBlock.Position, New Dictionary(Of EnuScriptType, SortedDictionary(Of String, ScriptBlock)))
            If Not ScriptBlocks(scriptBlock.Position).ContainsKey(scriptBlock.Type) Then ScriptBlocks(scriptBlock.Position).Add(scriptBlock.Type, New SortedDictionary(Of String, ScriptBlock))

            Dim sortScripts As SortedDictionary(Of String, ScriptBlock) = ScriptBlocks(scriptBlock.Position).Item(scriptBlock.Type)

            ' Vérifie si un script ne doit pas être traité à un certaine endroit dans la list
            If Page.UsersScriptsOrder.ContainsKey(scriptBlock.KeyName) Then
                Dim getWeigth As Integer = Page.UsersScriptsOrder.Item(scriptBlock.KeyName)
                strWeigth = getWeigth.ToString("000")
            ElseIf weight = EnuScriptWeight.None Then
                If sortScripts.Count > 0 Then
                    Dim _tmpWeigth As Integer
                    ' Iterating to the end leaves the Weight of the last block in key order, for
                    ' example 2 for keys "1|a" and "2|b", so a new block "c" becomes "3|c".
                    For Each item In sortScripts.Values
                        _tmpWeigth = item.Weight
                    Next
                    strWeigth = _tmpWeigth + 1
                End If
            End If

            ' Check if script block is already in page
            For Each item As ScriptBlock In sortScripts.Values
                ' A key name already in this position and type ends the call without changes, so
                ' the first registration wins and its Element is not overwritten.
                If Equals(item.KeyName, scriptBlock.KeyName) Then Exit Sub
            Next
            scriptBlock.Element = element
            scriptBlock.Weight = Convert.ToInt32(strWeigth)
            ' Because duplicate key names were rejected above, and the key contains the key name,
            ' this Add cannot meet an existing key.
            sortScripts.Add(strWeigth & "|" & scriptBlock.KeyName, scriptBlock)
        End Sub

        ''' <summary>
        ''' Ajout la liste de script d'un autre gestionnaire de script.
        ''' </summary>
        ''' <param name="scriptManager"></param>
        ''' <remarks></remarks>
        Friend Sub Merge(scriptManager As ScriptManager)
            ' Scripts client
            For Each item In scriptManager.ScriptFiles
                ' No debug path is passed, so root paths are copied as they are. A version
                ' conflict with a file already here raises the same critical message.
                AddScriptFile(item.Key, item.Value.RootPath, item.Value.ScriptType, item.Value.FileVersion)
            Next

            ' Script Block
            For Each blocPos In scriptManager.ScriptBlocks
                For Each scriptType In blocPos.Value
                    For Each item In scriptType.Value
                        ' No weight is passed, so each block is re-weighted here from
                        ' Page.UsersScriptsOrder or appended after the last block. The same
                        ' ScriptBlock instance is shared, and its Weight is overwritten in both
                        ' managers.
                        AddScriptBlock(item.Value.Element, item.Value)
                    Next
                Next
            Next

        End Sub


    End Class


    ''' <summary>
    ''' Conteneur de template.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class Templates : Implements IDisposable

        ''' <summary>
        ''' Disposes every template before clearing the dictionary. Reading Templates afterwards
        ''' creates a new empty one.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Dispose child templates
            For Each tmp In _Templates.Values
                tmp.Dispose()
            Next
            ' Clear dictionary
            _Templates.Clear()
            _Templates = Nothing
        End Sub

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Creates one template per name with the same position mode and overflow; a repeated name
        ''' makes Dictionary.Add throw.
        ''' </summary>
        Public Sub New(templateNames As String(), positionMode As StylesManager.CssItems.CssEnum.PositionMode, overflow As StylesManager.CssItems.CssEnum.Overflow)
            For Each itemName In templateNames
                Templates.Add(itemName, New Template(positionMode, overflow))
            Next
        End Sub

        Private _Templates As Dictionary(Of String, Template)
        ''' <summary>
        ''' Liste des templates chargés
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Templates As Dictionary(Of String, Template)
            Get
                ' Created empty on first read, which also covers the parameterless constructor.
                If _Templates Is Nothing Then _Templates = New Dictionary(Of String, Template)
                Return _Templates
            End Get
        End Property

        ''' <summary>
        ''' Retourne le template chargé
        ''' </summary>
        ''' <param name="templateName">Nom du template à retourné</param>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Template(templateName As String) As Template
            Get
                ' A missing name returns Nothing instead of throwing KeyNotFoundException.
                If Templates.ContainsKey(templateName) Then
                    Return Templates.Item(templateName)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Listes tous les éléments contenu dans les templates.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Elements As List(Of Elements.ElementBase)
            Get
                ' A deserialized Dictionary restores its entries only when OnDeserialization runs,
                ' so this call makes sure the templates are there before they are enumerated.
                Templates.OnDeserialization(Nothing)
                Dim listElem As New List(Of Elements.ElementBase)
                ' Elements are concatenated template by template, in dictionary enumeration order.
                For Each elem In Templates
                    listElem.AddRange(elem.Value.Elements)
                Next
                Return listElem
            End Get
        End Property

        ''' <summary>
        ''' Returns the key of the first template whose line search finds the id, or Nothing if none
        ''' does.
        ''' </summary>
        Friend Function FindElementTemplateName(id As String) As String
            For Each tpl In Templates
                If tpl.Value.FindElementLineIndex(id) > -1 Then
                    Return tpl.Key
                End If
            Next
            Return Nothing
        End Function

        Friend Function FindElementTemplate(id As String) As Template
            Dim templateName As String = FindElementTemplateName(id)
            ' Both Nothing and an empty name mean that no template holds the element.
            If String.IsNullOrEmpty(templateName) Then
                Return Nothing
            Else
                Return Templates(templateName)
            End If
        End Function

        ''' <summary>
        ''' Returns the line index inside the first template that holds the element, without saying
        ''' which template that is; -1 when absent.
        ''' </summary>
        Friend Function FindElementLineIndex(id As String) As Integer
            For Each tpl In Templates
                Dim line As Integer = tpl.Value.FindElementLineIndex(id)
                If line > -1 Then
                    Return line
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Same search as FindElementLineIndex, but returns the element's index from that
        ''' template's FindElementIndex.
        ''' </summary>
        Friend Function FindElementIndex(id As String) As Integer
            For Each tpl In Templates
                Dim index As Integer = tpl.Value.FindElementIndex(id)
                If index > -1 Then
                    Return index
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Stops at the first template that reports a deletion, so at most one template is changed
        ''' per call.
        ''' </summary>
        Friend Function DeleteElementByID(id As String) As Boolean
            For Each tpl In Templates
                If tpl.Value.DeleteElementByID(id) = True Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' Stops at the first template that reports a replacement; False means no template held the
        ''' id.
        ''' </summary>
        Friend Function ReplaceElementByID(id As String, newElement As Elements.ElementBase) As Boolean
            For Each tpl In Templates
                If tpl.Value.ReplaceElementByID(id, newElement) = True Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' Définit un template. ( ajoute si inexistant ).
        ''' </summary>
        ''' <param name="templateName">Nom du template</param>
        ''' <param name="positionMode">Mode positionnement de contenu</param>
        ''' <param name="overflow">Mode overflow ( optionnel, défaut = visible )</param>
        ''' <remarks></remarks>
        Public Sub SetTemplate(templateName As String, positionMode As StylesManager.CssItems.CssEnum.PositionMode, Optional overflow As StylesManager.CssItems.CssEnum.Overflow = StylesManager.CssItems.CssEnum.Overflow.novalue)
            ' An existing template only gets its PositionMode updated; the overflow argument
            ' applies only when a template is created.
            If Not Templates.ContainsKey(templateName) Then
                Templates.Add(templateName, New Template(positionMode, overflow))
            Else
                Templates.Item(templateName).PositionMode = positionMode
            End If
        End Sub

        ''' <summary>
        ''' Récupère un template.
        ''' </summary>
        ''' <param name="templateName">Nom du template</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTemplate(templateName As String) As Template
            ' TryGetValue leaves the result as Nothing for an unknown name, matching the default
            ' indexer.
            Dim objReturn As Template = Nothing
            Templates.TryGetValue(templateName, objReturn)
            Return objReturn
        End Function

    End Class

    Friend NotInheritable Class UTF8Converter
        ''' <summary>
        ''' Reverses EncodeUTF8: each char becomes one byte, and the bytes are decoded as UTF-8. For
        ''' example, the two chars from the bytes C3 A9 give back "é", provided Asc maps each char
        ''' back to its original byte.
        ''' </summary>
        Friend Shared Function DecodeUTF8(strUTFString As String) As String
            Dim UTF8() As Byte = StringToByteArray(strUTFString)
            Dim UTF16 As String = String.Empty

            ' The decoded chars are then appended one at a time to build the result string.
            Dim chrArray() As Char = System.Text.Encoding.UTF8.GetChars(UTF8)

            For intByte As Integer = 0 To UBound(chrArray)
                UTF16 &= chrArray(intByte)
            Next

            DecodeUTF8 = UTF16

        End Function

        Friend Shared Function EncodeUTF8(strString As Object) As String
            Dim UTF8() As Byte
            Dim UTF16 As String = String.Empty

            ' strString is typed Object, so the GetBytes overload is resolved at run time from the
            ' actual argument.
            UTF8 = System.Text.Encoding.UTF8.GetBytes(strString)

            For intByte As Integer = 0 To UBound(UTF8)
                ' Each UTF-8 byte becomes one char through Chr, so a non-ASCII character turns
                ' into two to four chars.
                UTF16 &= Chr(UTF8(intByte))
            Next

            EncodeUTF8 = UTF16
        End Function

        ''' <summary>
        ''' Each character is converted to one byte with Asc. An empty or Nothing string gives ReDim
        ''' 0 To -1, an empty array. A character whose Asc code is above 255 throws an
        ''' OverflowException when stored as a Byte.
        ''' </summary>
        Private Shared Function StringToByteArray(strString As String) As Byte()
            Dim bytArray() As Byte

            ReDim bytArray(0 To Len(strString) - 1)

            For intCount As Integer = 0 To UBound(bytArray)
                ' Mid$ is 1-based, hence intCount + 1.
                bytArray(intCount) = Asc(Mid$(strString, intCount + 1, 1))
            Next

            StringToByteArray = bytArray

        End Function
    End Class


End Namespace
