Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices
Public NotInheritable Class FrmOptimizeImage

    ''' <summary>
    ''' Informations sur les images en entrées
    ''' </summary>
    Private Class SourceInfo
        ''' <summary>
        ''' Si l'image doit être optimisée avant importation
        ''' </summary>
        Public Optimize As Boolean = True

        ''' <summary>
        ''' Nom du fichier
        ''' </summary>
        Public FileName As String

        ''' <summary>
        ''' Chemin du fichier
        ''' </summary>
        Public Path As String

        ''' <summary>
        ''' Format d'image
        ''' </summary>
        Public Format As EnuImageFormat

        ''' <summary>
        ''' Taille en octet
        ''' </summary>
        Public Length As Long

        ''' <summary>
        ''' Dimensions de l'image
        ''' </summary>
        Public Size As Size
    End Class

    ''' <summary>
    ''' Informations sur les images en sorties
    ''' </summary>
    Private Class ResultInfo
        ''' <summary>
        ''' Chemin du fichier
        ''' </summary>
        Public Path As String

        ''' <summary>
        ''' Format d'image
        ''' </summary>
        Public Format As EnuImageFormat

        ''' <summary>
        ''' Taille en octet
        ''' </summary>
        Public Length As Long

        ''' <summary>
        ''' Dimensions de l'image
        ''' </summary>
        Public Size As Size

        ''' <summary>
        ''' Qualité de l'algorithme de compression JPEG
        ''' </summary>
        Public JpegComp As Integer = 75

        ''' <summary>
        ''' Mode de couleur pour le PNG
        ''' </summary>
        Public PngColor As Long

        ''' <summary>
        ''' Mode de couleur pour le GIF
        ''' </summary>
        Public GifColor As Long
    End Class

    ''' <summary>
    ''' Format d'image
    ''' </summary>
    Private Enum EnuImageFormat
        None
        Png
        Jpeg
        Bmp
        Gif
    End Enum

    ''' <summary>
    ''' Nombre maximal (Dénombrable) d'images
    ''' </summary>
    Private ReadOnly Property MaxIndex As Integer
        Get
            ' Last valid index, or -1 when no image was accepted.
            Return _ImagesSource.Count - 1
        End Get
    End Property

    ''' <summary>
    ''' Information sur l'image source active
    ''' </summary>
    Private ReadOnly Property CurrentImagesSource As SourceInfo
        Get
            ' Needs at least one image, which is the case only after IniImages has returned True.
            Return _ImagesSource(_CurrentIndex)
        End Get
    End Property

    ''' <summary>
    ''' Information sur l'image en sortie active
    ''' </summary>
    Private ReadOnly Property CurrentImagesResult As ResultInfo
        Get
            ' Same index as CurrentImagesSource. The two lists are always added to as a pair.
            Return _ImagesResult(_CurrentIndex)
        End Get
    End Property

    ''' <summary>
    ''' Retourne les images en sortie
    ''' </summary>
    Public ReadOnly Property ImagesFile As String()
        Get
            ' One entry per source image. In edit mode the entries stay Nothing, because
            ' SBOK_Click overwrites the originals instead.
            Dim result(MaxIndex) As String
            If Not _Override Then
                Dim index As Integer
                For Each infoSource In _ImagesSource
                    If infoSource.Optimize Then
                        ' index moves in step with the For Each, because both lists are filled
                        ' together in _IniImages.
                        result(index) = _ImagesResult(index).Path
                    Else
                        result(index) = infoSource.Path
                    End If
                    index += 1
                Next
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Condition lors de la demande d'ouverture des images (Importation)
    ''' </summary>
    ''' <remarks>
    ''' Si True alors les images seront remplacées par leurs homologues
    ''' </remarks>
    Private _Override As Boolean

    ''' <summary>
    ''' Liste contenant les informations de toutes les images sources
    ''' </summary>
    Private _ImagesSource As List(Of SourceInfo)

    ''' <summary>
    ''' Liste contenant les informations de toutes les images en sorties
    ''' </summary>
    Private _ImagesResult As List(Of ResultInfo)

    ''' <summary>
    ''' Index de la photo courante
    ''' </summary>
    Private _CurrentIndex As Integer

    ''' <summary>
    ''' Taille totale en octet des images sources à l'ouverture
    ''' </summary>
    Private _TotalLengthSource As Long

    ''' <summary>
    ''' Taille totale en octet des images en sorties
    ''' </summary>
    Private _TotalLengthResult As Long

    ''' <summary> 
    ''' Approuve l'importation pour les images spécifiés 
    ''' </summary>
    ''' <param name="imagesFile"> Image à approuver (Chemin) </param>
    Public Function ImportFiles2(ByVal imagesFile() As String) As Boolean
        _Override = False
        Return IniImages(imagesFile)
    End Function

    ''' <summary> 
    ''' Approuve l'importation pour l'image spécifiée 
    ''' </summary>
    ''' <param name="imageFile"> Image à approuver (Chemin) </param>
    Public Function ImportFile2(ByVal imageFile As String) As Boolean
        _Override = False
        Return IniImages(New String() {imageFile})
    End Function

    ''' <summary> 
    ''' Approuve l'édition pour les images spécifiés 
    ''' </summary>
    ''' <param name="imagesFile"> Image à approuver (Chemin) </param>
    Public Function EditFiles(ByVal imagesFile() As String) As Boolean
        _Override = True
        Return IniImages(imagesFile)
    End Function

    ''' <summary> 
    ''' Approuve l'édition pour l'image spécifiée 
    ''' </summary>
    ''' <param name="imageFile"> Image à approuver (Chemin) </param>
    Public Function EditFile(ByVal imageFile As String) As Boolean
        _Override = True
        Return IniImages(New String() {imageFile})
    End Function

    ''' <summary> 
    ''' Prépare les informations des images 
    ''' </summary>
    ''' <param name="imagesFile"> Image à préparer (Chemin) </param>
    Private Function IniImages(ByVal imagesFile As String()) As Boolean
        Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf _IniImages, New Wait.ActionArg(Of String())(imagesFile), My.Resources.Text.Control._0347, "", Wait.WaitIconType.Loading)
    End Function

    ''' <summary> 
    ''' Prépare les informations des images 
    ''' </summary>
    Private Function _IniImages(actionArg As Wait.ActionArg(Of String())) As Boolean
        Dim imagesFile = actionArg.Argument1

        ' Everything is reset, so a new call replaces the previous batch instead of adding to it.
        _TotalLengthSource = 0
        _TotalLengthResult = 0
        _CurrentIndex = 0
        _ImagesSource = New List(Of SourceInfo)
        _ImagesResult = New List(Of ResultInfo)

        For Each filePath In imagesFile
            Dim file As New OEIO.FileInfo(filePath, True, True)

            'Vérification de l'intégrité du fichier
            If file.Exists(True, True) <> OESuccess.Yes Then
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0345, filePath), Modules.ModMsgBox.MsgBoxType.Err, "")
                Continue For
            End If

            'Vérification du format image
            Dim formatImage = ImageFormatByExt(file.Extension(True, True))
            If formatImage = EnuImageFormat.None Then
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0346, file.Extension(True, True)), Modules.ModMsgBox.MsgBoxType.Err, "")
                Continue For
            End If

            'Vérification de la dimension de l'image
            Dim imageSize As Size
            Try
                ' Opening the bitmap proves GDI+ can decode the file and gives its size. Disposing
                ' releases the lock GDI+ holds on the file before it is copied or converted.
                Dim tmpBmp = New Bitmap(filePath)
                imageSize = tmpBmp.Size
                tmpBmp.Dispose()
            Catch ex As Exception
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0345, filePath), Modules.ModMsgBox.MsgBoxType.Err, "")
                Continue For
            End Try

            'Ajout aux listes de travail
            Dim infoSource = New SourceInfo With {
            .Path = filePath,
            .Length = file.Length(True, True),
            .Size = imageSize,
            .Format = formatImage,
            .FileName = file.Name(True, True),
            .Optimize = True
        }

            ' Length starts at the source size, so an image that is never optimized still shows a
            ' size.
            Dim infoResult = New ResultInfo With {
            .Length = file.Length(True, True),
            .Size = imageSize
        }

            'Transforme tous les bmp en png (Seule exception)
            If formatImage = EnuImageFormat.Bmp Then
                ' BMP is the only source format never kept as output.
                infoResult.Format = EnuImageFormat.Png
            Else
                infoResult.Format = formatImage
            End If

            _ImagesSource.Add(infoSource)
            _ImagesResult.Add(infoResult)
            ' The first result uses the defaults: JPEG quality 75, and PNG and GIF colours 0,
            ' meaning no reduction.
            MakeResult(infoSource, infoResult)
        Next

        UpdateTotal()

        ' When every file was rejected the caller gets False, and UpdateUIActivationInfo, which
        ' indexes the list, is skipped.
        If (_ImagesSource.Count = 0) Then
            Return False
        Else
            UpdateUIActivationInfo()
            Return True
        End If
    End Function

    ''' <summary> 
    ''' Met à jour la barre d'information totale 
    ''' </summary>
    Private Sub UpdateTotal()
        ' The total row appears only for two images or more. A single image's saving already shows
        ' in LabelSizeResult.
        If _ImagesSource.Count >= 2 Then
            ' Example: sources of 500000 bytes and results of 350000 bytes show "-" followed by
            ' 150000 bytes formatted.
            LabelTotal.Text = My.Resources.Text.Control._0364 + " -" + zenleTro.Tools.Various.FormatBytes(_TotalLengthSource - _TotalLengthResult)
            LayoutTotal.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            LayoutTotal.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
    End Sub

    ''' <summary> 
    ''' Crée une image en sortie suivant les spécifications de l'objet spécifié 
    ''' </summary>
    ''' <param name="infoSource"> Information à optimiser (Entrée) </param>
    ''' <param name="infoResult"> Information optimisé (Entrée/Sortie) </param>
    Private Sub MakeResult(ByVal infoSource As SourceInfo, ByVal infoResult As ResultInfo)
        Tools.Frm.Wait.RunAction(AddressOf _MakeResult, New Wait.ActionArg(Of SourceInfo, ResultInfo)(infoSource, infoResult), My.Resources.Text.Control._0347, "", Wait.WaitIconType.Loading)
    End Sub

    ''' <summary> 
    ''' Crée une image en sortie suivant les spécifications de l'objet spécifié 
    ''' </summary>
    Private Sub _MakeResult(actionArg As Wait.ActionArg(Of SourceInfo, ResultInfo))
        Dim infoSource = actionArg.Argument1
        Dim infoResult = actionArg.Argument2

        If Not infoSource.Optimize Then Return

        'Supprime l'image de sortie si elle est en conflit avec le formant de la destination en cours
        Dim projectTempPath As String = Tools.Path.GetProjectTempPath(System.IO.Path.ChangeExtension(infoSource.FileName, ExtensionByImageFormat(infoResult.Format)), Tools.Path.EnuTempFolder.Image)
        ' The external tools rewrite the file in place and the copy below refuses to overwrite, so
        ' any file left from an earlier format or setting must go first. If it cannot be deleted,
        ' the result stays as it was.
        If OEIO.File.Exists(projectTempPath, True, True) Then
            If OEIO.File.Delete(projectTempPath, True, True) <> OESuccess.Yes Then
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0348, projectTempPath), Modules.ModMsgBox.MsgBoxType.Err, "")
                Return
            End If
        End If


        'Compilation des images
        If infoSource.Format = infoResult.Format Then
            'Copie l'image dans le répertoire de destination sans optimisation si les formats sont identique
            Tools.Frm.Wait.SetText2(My.Resources.Text.Control._0349 + " " + infoSource.FileName, True)
            ' Overwrite is False, which relies on the delete above.
            OEIO.File.Copy(infoSource.Path, projectTempPath, False, True, True)
        Else
            'Converti l'image dans le répertoire de destination
            Tools.Frm.Wait.SetText2(My.Resources.Text.Control._0350 + " " + infoSource.FileName, True)
            ' A failed conversion switches optimization off for this image, so ImagesFile and
            ' SBOK_Click fall back to the source file.
            If Not ConvertImage(infoSource.Path, projectTempPath, infoResult.Format) Then

                'Un problème d'enregistrement vers la destination est survenu
                infoSource.Optimize = False
                Return
            End If
        End If

        ' Path is set only once a file exists at the temp location. When optimization is off, or
        ' the conversion fails, it keeps its previous value.
        infoResult.Path = projectTempPath

        'Optimisation
        Select Case infoResult.Format
            Case EnuImageFormat.Jpeg
                Tools.Frm.Wait.SetText2(My.Resources.Text.Control._0351 + " " + infoSource.FileName, True)
                ' Each optimizer rewrites infoResult.Path in place, so Path must be assigned
                ' before this point.
                OptimizeJpeg(infoResult)
            Case EnuImageFormat.Png
                Tools.Frm.Wait.SetText2(My.Resources.Text.Control._0352 + " " + infoSource.FileName, True)
                OptimizePng(infoResult)
            Case EnuImageFormat.Gif
                Tools.Frm.Wait.SetText2(My.Resources.Text.Control._0353 + " " + infoSource.FileName, True)
                OptimizeGif(infoResult)
        End Select

        ' Images that stop earlier, because they are disabled or fail to convert, add nothing to
        ' the totals.
        _TotalLengthSource += infoSource.Length

        'Ajoute la taille résultat
        Dim infoResultFile As New OEIO.FileInfo(projectTempPath, True, True)
        ' If no file is found here, infoResult.Length keeps its previous value, which starts at
        ' the source length.
        If infoResultFile.Exists(True, True) = OESuccess.Yes Then
            infoResult.Length = infoResultFile.Length(True, True)
            _TotalLengthResult += infoResultFile.Length(True, True)
        End If

        Dim dbr As PririRio.DBResults = zenleTro.Tools.Common.GlobalConfiguration.PririRioDB
        If dbr IsNot Nothing Then 'Null si le projet n'est pas initialisé
            dbr.TriggerUpdateOnLibResFilesChange()
        End If
    End Sub

    ''' <summary> 
    ''' Retourne le format de l'image spécifiée 
    ''' </summary>
    ''' <param name="extension"> Extension de l'image (Entrée) </param>
    <Localizable(False)>
    Private Function ImageFormatByExt(ByVal extension As String) As EnuImageFormat
        ' The comparison ignores case, and the extension includes its leading dot.
        Select Case extension.ToLower
            Case ".png"
                Return EnuImageFormat.Png
            Case ".gif"
                Return EnuImageFormat.Gif
            Case ".jpeg", ".jpg"
                Return EnuImageFormat.Jpeg
            Case ".bmp"
                Return EnuImageFormat.Bmp
            Case Else
                Return EnuImageFormat.None
        End Select
    End Function

    ''' <summary> 
    ''' Retourne l'extension associée au format d'image spécifié 
    ''' </summary>
    ''' <param name="imageFormat"> Format de l'image (Entrée) </param>
    <Localizable(False)>
    Private Function ExtensionByImageFormat(ByVal imageFormat As EnuImageFormat) As String
        Select Case imageFormat
            Case EnuImageFormat.Bmp
                Return ".bmp"
            Case EnuImageFormat.Png
                Return ".png"
            Case EnuImageFormat.Gif
                Return ".gif"
            Case EnuImageFormat.Jpeg
                ' JPEG output is always named .jpg, even for a .jpeg source.
                Return ".jpg"
            Case Else
                ' Not reached from _IniImages, which rejects format None before any result is
                ' made.
                Return ".bin"
        End Select
    End Function

    ''' <summary> 
    ''' [AppelÈ lors de la demande d'ouverture ] - Prépare informations de l'objet 
    ''' </summary>
    Private Sub FrmImageEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Crée la provision de menu qualité jpeg
        LoadMenuJpegQuality()

        'Crée la provision de menu couleur png
        LoadMenuPngColor()

        'Crée la provision de menu couleur gif
        LoadMenuGifColor()

        'Met à jour les entrées sur les barres d'outils
        UpdateUINavigateInfo()
        ' Reads CurrentImagesResult, so images must be loaded through ImportFile2, ImportFiles2,
        ' EditFile or EditFiles before the form loads.
        UpdateUIFormatInfo()

        'Lance le contrôle basé sur le navigateur 
        CtlBrowser.StartBrowserControl(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "file:///", "\HTMLEdit\ImgOptimize.htm"), New CefSharp.BrowserSettings(), Nothing)
    End Sub

    ''' <summary> 
    ''' Navigueur chargé 
    ''' </summary>
    Private Sub CtlBrowser_BrowserAfterNavigate(ByVal sender As Object, ByVal uri As Uri) Handles CtlBrowser.BrowserAfterNavigate
        'Charge les images
        LoadCurrentImageSource()
        ' Images are pushed only once the page has loaded, because the script functions exist only
        ' after navigation.
        LoadCurrentImageResult()
    End Sub

    ''' <summary> 
    ''' Formate le chemin d'accès pour le navigateur 
    ''' </summary>
    ''' <param name="path"> Chemin d'accès à formater (Entrée) </param>
    Private Function FormatWebPath(ByVal path As String) As String
        Dim result As String = path.Replace("\", "/")
        result = "file:///" + result
        Return result
    End Function

    ''' <summary>
    ''' Charge la ressource dans le contrôle web pour une image source
    ''' </summary>
    Private Sub LoadCurrentImageSource()
        Dim infoSource = CurrentImagesSource

        LabelSizeSource.Text = My.Resources.Text.Control._0354 + " " + Tools.Various.FormatBytes(infoSource.Length)

        CtlBrowser.InvokeScript("LoadImageSource('" + FormatWebPath(infoSource.Path) + "'," + infoSource.Size.Width.ToString + "," + infoSource.Size.Height.ToString + ")")
    End Sub

    ''' <summary>
    ''' Charge la ressource dans le contrôle web pour une image en sortie
    ''' </summary>
    Private Sub LoadCurrentImageResult()
        Dim infoSource = CurrentImagesSource

        If infoSource.Optimize Then
            Dim infoResult = CurrentImagesResult

            ' Example: source 200000 bytes, result 150000 bytes gives -50000 / 200000 * 100 = -25.
            ' The Double result is rounded when stored in the Integer.
            Dim pourcentage As Integer = (infoResult.Length - infoSource.Length) / infoSource.Length * 100
            Dim pourcentageStr = pourcentage.ToString
            ' Negative values already carry their minus sign, so only a larger result gets a "+".
            ' Zero shows as "0".
            If pourcentage > 0 Then pourcentageStr = "+" + pourcentageStr

            LabelSizeResult.Text = My.Resources.Text.Control._0355 + " " + Tools.Various.FormatBytes(infoResult.Length) + " (" + pourcentageStr + "%)"
            CtlBrowser.InvokeScript("LoadImageResult('" + FormatWebPath(infoResult.Path) + "'," + infoResult.Size.Width.ToString + "," + infoResult.Size.Height.ToString + ")")
        Else
            LabelSizeResult.Text = ""
            ' '#' at 1 x 1 empties the result pane.
            CtlBrowser.InvokeScript("LoadImageResult('#',1,1)")
        End If
    End Sub

    ''' <summary>
    ''' L'utilisateur active/désactive l'optimisation pour l'image courante
    ''' </summary>
    Private Sub BBIActivateOpt_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIActivateOpt.ItemClick
        'L'utilisateur active/désactive l'optimisation
        If CurrentImagesSource.Optimize Then
            CurrentImagesSource.Optimize = False
        Else
            CurrentImagesSource.Optimize = True
        End If

        ' With optimization now off, MakeResult returns at once and the temp file stays on disk.
        ' LoadCurrentImageResult then empties the result pane.
        MakeResult(CurrentImagesSource, CurrentImagesResult)
        LoadCurrentImageResult()
        UpdateUIFormatInfo()
        UpdateUIActivationInfo()
    End Sub

    ''' <summary>
    ''' L'utilisateur a choisi la couleur de l'arrière plan
    ''' </summary>
    Private Sub BEIColor_EditValueChanged(sender As Object, e As EventArgs) Handles BEIColor.EditValueChanged
        ' EditValue is not a Color when the editor is cleared.
        If TypeOf BEIColor.EditValue Is Color Then
            CtlBrowser.InvokeScript("UpdateBgColor('" + ColorTranslator.ToHtml(CType(BEIColor.EditValue, Color)) + "')")
        End If
    End Sub

    ''' <summary>
    ''' Optimise l'image jpeg spécifiée
    ''' </summary>
    <Localizable(False)>
    Private Sub OptimizeJpeg(ByVal infoResult As ResultInfo)
        ' jpegtran drops all metadata and rebuilds the Huffman tables without loss, writing back
        ' to the same path.
        RunProcess("jpegtran.exe", "-copy none -optimize """ + infoResult.Path + """ """ + infoResult.Path + """")
        ' 100 means no lossy pass. jpegoptim --max only re-encodes when the file's quality is
        ' above the given value.
        If infoResult.JpegComp < 100 Then
            RunProcess("jpegoptim.exe", "--max=" + infoResult.JpegComp.ToString + " """ + infoResult.Path + """")
        End If
    End Sub

    ''' <summary>
    ''' Optimise l'image png spécifiée
    ''' </summary>
    <Localizable(False)>
    Private Sub OptimizePng(ByVal infoResult As ResultInfo)
        ' 0 keeps the colour depth, so TruePNG runs only for a reduction. optipng always runs, and
        ' it is lossless.
        If infoResult.PngColor > 0 Then
            RunProcess("truepng.exe", "-a1 -o1 -cq c=" + infoResult.PngColor.ToString + " -quiet """ + infoResult.Path + """")
        End If
        RunProcess("optipng.exe", "-strip all -quiet """ + infoResult.Path + """")
    End Sub

    ''' <summary>
    ''' Optimise l'image gif spécifiée
    ''' </summary>
    <Localizable(False)>
    Private Sub OptimizeGif(ByVal infoResult As ResultInfo)
        ' 0 keeps the existing palette. --batch makes gifsicle modify the file in place.
        If infoResult.GifColor > 0 Then
            RunProcess("gifsicle.exe", "--colors=" + CStr(infoResult.GifColor) + " --batch -O3 --no-comments --no-names --crop-transparency """ + infoResult.Path + """")
        Else
            RunProcess("gifsicle.exe", "--batch -O3 --no-comments --no-names --crop-transparency """ + infoResult.Path + """")
        End If
    End Sub

    ''' <summary>
    ''' Fonction permettant de lancer d'un processus exe avec des paramètres
    ''' </summary>
    Friend Shared Sub RunProcess(ByVal exeName As String, ByVal args As String)
        Dim oProcess As New System.Diagnostics.Process
        Try
            With oProcess.StartInfo
                .WindowStyle = ProcessWindowStyle.Hidden
                ' The tools are looked up in the Lib folder under the application startup folder.
                .FileName = Windows.Forms.Application.StartupPath + "\Lib\" + exeName
                .Arguments = args
            End With
            ' If the exe cannot be started, the exception is swallowed and the image stays as it
            ' was before this step.
            oProcess.Start()
            ' Waits at most 20 seconds. After that the method returns without stopping the tool,
            ' which may still be writing the file.
            oProcess.WaitForExit(20000)
            oProcess.Close()
        Catch ex As Exception
        Finally
            oProcess?.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Construit le menu avec la qualité JPEG
    ''' </summary>
    Private Sub LoadMenuJpegQuality()
        ' The items are built once, so reloading the form does not duplicate them.
        If PMJPEG.ItemLinks.Count <= 0 Then
            Dim listQuality() As Integer = New Integer() {100, 95, 90, 85, 80, 75, 70, 65, 60}
            For Each quality As Integer In listQuality
                Dim newItem = New BarCheckItem
                If quality = 100 Then
                    newItem.Caption = My.Resources.Text.Control._0356
                Else
                    newItem.Caption = My.Resources.Text.Control._0357 + " " + quality.ToString
                End If
                ' A shared GroupIndex makes the items of one menu mutually exclusive. Each menu
                ' uses its own value.
                newItem.GroupIndex = 51845 'Groupe 1
                newItem.Tag = quality
                AddHandler newItem.ItemClick, AddressOf JpegQualityItemClick
                PMJPEG.AddItem(newItem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Changement de la qualité JPEG
    ''' </summary>
    Private Sub JpegQualityItemClick(sender As Object, e As ItemClickEventArgs)
        ' Acts only when the clicked item is left checked.
        If DirectCast(e.Item, BarCheckItem).Checked Then
            CurrentImagesResult.JpegComp = e.Item.Tag
            ' Choosing a quality also switches the output format to JPEG.
            CurrentImagesResult.Format = EnuImageFormat.Jpeg
            MakeResult(CurrentImagesSource, CurrentImagesResult)
            LoadCurrentImageResult()
        End If
    End Sub

    ''' <summary>
    ''' Construit le menu avec le mode de couleur PNG
    ''' </summary>
    Private Sub LoadMenuPngColor()
        If PMPNG.ItemLinks.Count <= 0 Then
            Dim newItem As New BarCheckItem
            newItem.Caption = My.Resources.Text.Control._0358
            ' Tag 0 means keep the colour depth. It starts checked to match the default PngColor
            ' of 0.
            newItem.Tag = 0
            newItem.GroupIndex = 52312 'Groupe 2
            newItem.Checked = True
            AddHandler newItem.ItemClick, AddressOf PngColorItemClick
            PMPNG.AddItem(newItem)

            newItem = New BarCheckItem
            newItem.Caption = "PNG8"
            newItem.Tag = 256
            newItem.GroupIndex = 52312 'Groupe 2
            AddHandler newItem.ItemClick, AddressOf PngColorItemClick
            PMPNG.AddItem(newItem)

            newItem = New BarCheckItem
            newItem.Caption = "PNG24"
            ' 16777216 is 2^24, that is 24-bit colour.
            newItem.Tag = 16777216
            newItem.GroupIndex = 52312 'Groupe 2
            AddHandler newItem.ItemClick, AddressOf PngColorItemClick
            PMPNG.AddItem(newItem)

            newItem = New BarCheckItem
            newItem.Caption = "PNG32"
            ' 2^32 does not fit in an Integer, hence the Long literal and the Long type of
            ' PngColor.
            newItem.Tag = 4294967296L
            newItem.GroupIndex = 52312 'Groupe 2
            AddHandler newItem.ItemClick, AddressOf PngColorItemClick
            PMPNG.AddItem(newItem)
        End If
    End Sub

    ''' <summary>
    ''' Changement du mode de couleur png
    ''' </summary>
    Private Sub PngColorItemClick(sender As Object, e As ItemClickEventArgs)
        CurrentImagesResult.PngColor = e.Item.Tag
        CurrentImagesResult.Format = EnuImageFormat.Png
        MakeResult(CurrentImagesSource, CurrentImagesResult)
        LoadCurrentImageResult()
    End Sub

    ''' <summary>
    ''' Construit le menu avec gif
    ''' </summary>
    Private Sub LoadMenuGifColor()
        If PMGIF.ItemLinks.Count <= 0 Then
            ' 0 keeps the palette. The other values are passed to gifsicle as --colors.
            Dim listColor() As Integer = New Integer() {0, 8, 16, 32, 64, 128, 256}
            For Each color As Integer In listColor
                Dim newItem As New BarCheckItem
                If color = 0 Then
                    newItem.Caption = My.Resources.Text.Control._0358
                Else
                    newItem.Caption = color.ToString + " " + My.Resources.Text.Control._0359
                End If
                newItem.GroupIndex = 85315 'Groupe 3
                newItem.Tag = color
                AddHandler newItem.ItemClick, AddressOf GifColorItemClick
                PMGIF.AddItem(newItem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Changement du mode de couleur gif
    ''' </summary>
    Private Sub GifColorItemClick(sender As Object, e As ItemClickEventArgs)
        CurrentImagesResult.GifColor = e.Item.Tag
        CurrentImagesResult.Format = EnuImageFormat.Gif
        MakeResult(CurrentImagesSource, CurrentImagesResult)
        LoadCurrentImageResult()
    End Sub

    ''' <summary>
    ''' Met à jour les entrées sur les barres d'outils sur le format
    ''' </summary>
    Private Sub UpdateUIFormatInfo()
        'Efface toutes les images type
        For Each barLink As BarButtonItemLink In CType(BSIExportFormat, BarCustomContainerItem).ItemLinks
            ' Clears the check glyph on every format item before marking the active one.
            barLink.Item.Glyph = Nothing
        Next

        'Met à jour les menus
        Dim info = CurrentImagesResult
        ' None and Bmp leave the caption as it was. Bmp never occurs as an output format.
        Select Case info.Format
            Case EnuImageFormat.Jpeg
                BBIJPEG.Glyph = My.Resources.Image.Common.Check
                BSIExportFormat.Caption = My.Resources.Text.Control._0365 + " JPEG"
            Case EnuImageFormat.Png
                BBIPNG.Glyph = My.Resources.Image.Common.Check
                BSIExportFormat.Caption = My.Resources.Text.Control._0365 + " PNG"
            Case EnuImageFormat.Gif
                BBIGIF.Glyph = My.Resources.Image.Common.Check
                BSIExportFormat.Caption = My.Resources.Text.Control._0365 + " GIF"
        End Select

        'Affiche la qualité JPEG active
        For Each link As BarCheckItemLink In PMJPEG.ItemLinks
            ' Tag and JpegComp are compared late-bound as numbers, so an Integer tag matches the
            ' value stored in the field.
            If link.Item.Tag = info.JpegComp Then
                CType(link.Item, BarCheckItem).Checked = True
            End If
        Next

        'Affiche la couleur PNG active
        For Each link As BarCheckItemLink In PMPNG.ItemLinks
            ' PNG tags mix Integer and Long values. The late-bound comparison is numeric, so 0
            ' still matches 0L.
            If link.Item.Tag = info.PngColor Then
                CType(link.Item, BarCheckItem).Checked = True
            End If
        Next

        'Affiche la couleur Gif active
        For Each link As BarCheckItemLink In PMGIF.ItemLinks
            If link.Item.Tag = info.GifColor Then
                CType(link.Item, BarCheckItem).Checked = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Met à jour les entrées sur les barres d'outils sur le statut de l'image
    ''' </summary>
    Private Sub UpdateUIActivationInfo()
        If CurrentImagesSource.Optimize Then
            BBIActivateOpt.Caption = My.Resources.Text.Control._0360
        Else
            BBIActivateOpt.Caption = My.Resources.Text.Control._0361
        End If
    End Sub

    ''' <summary>
    ''' Met à jour les entrées sur les barres d'outils sur la navigation
    ''' </summary>
    Private Sub UpdateUINavigateInfo()
        'Boutons de navigation
        If (_CurrentIndex = 0) Then
            SBBack.Enabled = False
        Else
            SBBack.Enabled = True
        End If
        ' With a single image, both navigation buttons are disabled.
        If (_CurrentIndex = MaxIndex) Then
            SBNext.Enabled = False
        Else
            SBNext.Enabled = True
        End If

        'Compteur
        LabelPageCount.Text = _CurrentIndex + 1 & "/" & MaxIndex + 1
    End Sub

    ''' <summary>
    ''' Sélectionne l'image spécifiée
    ''' </summary>
    ''' <param name="index">Index</param>
    Private Sub SelectImage(ByVal index As Integer)
        ' There is no bounds check. Only the navigation buttons call this, and
        ' UpdateUINavigateInfo keeps them within range.
        _CurrentIndex = index
        UpdateUINavigateInfo()
        UpdateUIFormatInfo()
        UpdateUIActivationInfo()
        LoadCurrentImageSource()
        LoadCurrentImageResult()
    End Sub

    ''' <summary>
    ''' Demande de l'image suivante
    ''' </summary>
    Private Sub SBNext_Click(sender As Object, e As EventArgs) Handles SBNext.Click
        SelectImage(_CurrentIndex + 1)
    End Sub

    ''' <summary>
    ''' Demande de l'image précédente
    ''' </summary>
    Private Sub SBBack_Click(sender As Object, e As EventArgs) Handles SBBack.Click
        SelectImage(_CurrentIndex - 1)
    End Sub

    ''' <summary>
    ''' Le png est demandé
    ''' </summary>
    Private Sub BBIPNG_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIPNG.ItemClick
        CurrentImagesResult.Format = EnuImageFormat.Png
        MakeResult(CurrentImagesSource, CurrentImagesResult)
        LoadCurrentImageResult()
        UpdateUIFormatInfo()
    End Sub

    ''' <summary>
    ''' Le jpeg est demandé
    ''' </summary>
    Private Sub BBIJPEG_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIJPEG.ItemClick
        CurrentImagesResult.Format = EnuImageFormat.Jpeg
        MakeResult(CurrentImagesSource, CurrentImagesResult)
        LoadCurrentImageResult()
        UpdateUIFormatInfo()
    End Sub

    ''' <summary>
    ''' Le gif est demandé
    ''' </summary>
    Private Sub BBIGIF_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIGIF.ItemClick
        CurrentImagesResult.Format = EnuImageFormat.Gif
        MakeResult(CurrentImagesSource, CurrentImagesResult)
        LoadCurrentImageResult()
        UpdateUIFormatInfo()
    End Sub

    Private Function _GetEncoder(format As Imaging.ImageFormat) As Imaging.ImageCodecInfo
        Dim codecs As Imaging.ImageCodecInfo() = Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next
        Return Nothing
    End Function

    Private Function _SaveJPEGMaxQuality(bmp As Bitmap, dest As String) As Boolean
        Try
            Dim jgpEncoder As Imaging.ImageCodecInfo = _GetEncoder(Imaging.ImageFormat.Jpeg)
            ' Returns False when no codec matches, so the caller falls back to the default JPEG
            ' save.
            If jgpEncoder Is Nothing Then Return False
            Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
            Dim myEncoderParameters As New Imaging.EncoderParameters(1)
            ' Quality 100 is the top of the scale. Conversion keeps full quality and leaves any
            ' loss to jpegoptim.
            Dim myEncoderParameter As New Imaging.EncoderParameter(myEncoder, 100L)
            myEncoderParameters.Param(0) = myEncoderParameter
            bmp.Save(dest, jgpEncoder, myEncoderParameters)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Convertie l'image spécifiée pour un format spécifié
    ''' </summary>
    Private Function ConvertImage(ByVal source As String, ByVal dest As String, ByVal imgFormat As EnuImageFormat) As Boolean
        ' System.Drawing writes the path as given, so its backslashes become this platform's separator first.
        dest = dest.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        Try
            Dim originalBmp As New Bitmap(source)
            Select Case imgFormat
                Case EnuImageFormat.Jpeg
                    ' The fallback save uses the default encoder quality.
                    If Not _SaveJPEGMaxQuality(originalBmp, dest) Then originalBmp.Save(dest, Imaging.ImageFormat.Jpeg)
                Case EnuImageFormat.Gif
                    originalBmp.Save(dest, Imaging.ImageFormat.Gif)
                Case EnuImageFormat.Png
                    Tools.Picture.SaveToFile(originalBmp, dest)
            End Select
            ' Releases the lock on the source file.
            originalBmp.Dispose()
            Return True
        Catch ex As Exception
            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0362, source), Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ok sur la form
    ''' </summary>
    Private Sub SBOK_Click(sender As Object, e As EventArgs) Handles SBOK.Click
        If _Override Then
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0363, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                Dim index As Integer
                For Each infoSource In _ImagesSource
                    If infoSource.Optimize Then
                        ' Overwrites the original file with the optimized copy.
                        OEIO.File.Copy(_ImagesResult(index).Path, infoSource.Path, True, True, True)
                        Tools.File.CreateUpdateFile(infoSource.Path)
                    End If

                    index += 1
                Next
            Else
                ' Answering No cancels the whole dialog and nothing is copied.
                DialogResult = DialogResult.Cancel
                Return
            End If
        End If

        ' In import mode nothing is copied here. The caller reads ImagesFile instead.
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Annulation sur la form
    ''' </summary>
    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub


End Class
